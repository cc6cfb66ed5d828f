Imports Galvelor.alviLia.Visor.Negocio

''' <summary>
''' Imatge de fons o de marca d'aigua d'una pàgina (EMF o SVG), estirada a la mida del fons.
''' El dibuix el fa Galvelor.alviLia.Imgs.ImatgeFons.
''' </summary>
Public Class ImatgeFons
    Inherits ObjecteGrafic

    Private _imatge As Imgs.ImatgeFons

    Public Sub New(ByVal pagina As Pagina, ByVal esMarcaAigua As Boolean)
        Posicio = pagina.TamanyFons.Location
        Tamany = pagina.TamanyFons.Size
        If esMarcaAigua Then
            _imatge = New Imgs.ImatgeFons(pagina.Full, Imgs.ETipusFons.MarcaAigua)
        Else
            _imatge = New Imgs.ImatgeFons(pagina.Full, Imgs.ETipusFons.Normal)
        End If
    End Sub

    Public Overrides Sub Pinta(ByVal g As Graphics)
        _imatge.Pinta(g, Me.X, Me.Y, Me.Amplada, Me.Alcada)
    End Sub

End Class
