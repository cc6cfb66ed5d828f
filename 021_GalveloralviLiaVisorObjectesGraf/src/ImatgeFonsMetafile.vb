Imports System.Drawing
Imports System.Drawing.Imaging
Imports Galvelor.alviLia.Visor.Base
Imports Galvelor.alviLia.Visor.Negocio

''' <summary>Classe encarregada de pintar la imatge de fons</summary>
Public Class ImatgeFonsMetafile
    Inherits ObjecteGrafic

    'Pàgina relacionada amb el FonsPagina
    Private _pagina As Pagina

    'Imatge de la marca d'aigua de la pàgina
    Private _imatge As Metafile = Nothing

    ''' <summary>Constructor del objecte FonsPagina</summary>
    Public Sub New(ByVal pagina As Pagina)
        _pagina = pagina

        ' With no page, the image stays Nothing and Pinta draws nothing.
        If (_pagina IsNot Nothing) Then
            'Logica de la imatge de fons
            Tamany = _pagina.TamanyFons.Size

            ' The watermark is read only here, so a later change on the page is not drawn.
            _imatge = _pagina.ImatgeMarcaAigua
        End If
    End Sub

    ''' <summary>S'encarrega de pintar el objecte en el graphic</summary>
    Public Overrides Sub Pinta(ByVal g As System.Drawing.Graphics)
        'Pintem l'objecte
        If (_imatge IsNot Nothing) Then
            ' The metafile is stretched to the X, Y, Amplada and Alcada rectangle, so its own
            ' size and aspect ratio are not kept.
            g.DrawImage(_imatge, Me.X, Me.Y, Me.Amplada, Me.Alcada)
        End If
    End Sub
End Class
