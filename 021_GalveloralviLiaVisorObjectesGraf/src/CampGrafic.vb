Imports Galvelor.alviLia.Visor.Negocio

''' <summary>
''' Zona d'un camp sobre la pàgina: pinta el valor del camp amb la seva font, color i alineació.
''' En el visor marca també els camps buits i els valors fora de rang, segons les propietats.
''' </summary>
Public Class CampGrafic
    Inherits ObjecteGrafic

    Private _aplicacio As Aplicacion
    Private _camp As Camp
    Private _scrollablePendent As Boolean

    Public Sub New(ByVal app As Aplicacion, ByVal camp As Camp)
        _aplicacio = app
        _camp = camp
        Posicio = camp.Rectangle.Location
        Tamany = camp.Rectangle.Size
    End Sub

    Public ReadOnly Property Camp() As Camp
        Get
            Return _camp
        End Get
    End Property

    ''' <summary>
    ''' Cert quan el camp és de text desplaçable i el darrer cop que s'ha pintat el text no hi cabia.
    ''' </summary>
    Public ReadOnly Property TeScrollablePendent() As Boolean
        Get
            Return _scrollablePendent
        End Get
    End Property

    ''' <summary>El punt és en coordenades de document (píxels de la pàgina)</summary>
    Public Function HitTest(ByVal punt As Point) As Boolean
        Return New Rectangle(Posicio, Tamany).Contains(punt)
    End Function

    Public Overrides Sub Pinta(ByVal g As Graphics)
        Dim rect As New Rectangle(Posicio, Tamany)
        Dim enVisor As Boolean = (_aplicacio.ModoPintarControles = Aplicacion.eModoPintarControles.Visor)
        Dim valor As String = TextCamp(enVisor)

        ' Marques del visor: camps buits modificables i valors fora de rang
        If enVisor Then
            If _aplicacio.Propietats.MarcarValorsIncorrectes AndAlso valor <> String.Empty AndAlso _camp.CampErrorRangValor() Then
                g.FillRectangle(Brushes.MistyRose, rect)
            ElseIf _aplicacio.Propietats.MarcarCampsBuits AndAlso valor = String.Empty AndAlso _camp.Estat = Camp.eEstat.ModificableActivable Then
                g.FillRectangle(Brushes.AliceBlue, rect)
            End If
        End If

        _scrollablePendent = False
        If valor = String.Empty Then Return

        Dim font As Font = TaulaFonts.DonaInstancia().ObtenirFont(_camp.TipusFont, _camp.TamanyFont, _camp.EstilFont)
        ' Tipus de font sense taula (codis de barres): no es pinta text
        If font Is Nothing Then Return

        Dim marge As Single
        Select Case _aplicacio.EspaiPintarTexte
            Case Aplicacion.eEspaiPintarTexte.Petit
                marge = 0
            Case Aplicacion.eEspaiPintarTexte.Gran
                marge = font.Size / 5
            Case Else
                marge = font.Size / 10
        End Select
        Dim rectTexte As New RectangleF(rect.X + marge, rect.Y, rect.Width - 2 * marge, rect.Height)

        Using format As New StringFormat(), brush As New SolidBrush(ColorFont())
            Select Case _camp.Alineacio
                Case Camp.eAlineacio.Dreta
                    format.Alignment = StringAlignment.Far
                Case Camp.eAlineacio.Centrat
                    format.Alignment = StringAlignment.Center
                Case Else
                    format.Alignment = StringAlignment.Near
            End Select

            Dim multilinea As Boolean = _camp.Multilinea OrElse _camp.TipusEditorCamp = Camp.eTipusEditorCamp.EditorTexteScrollable
            If multilinea Then
                format.LineAlignment = StringAlignment.Near
                If _camp.TipusEditorCamp = Camp.eTipusEditorCamp.EditorTexteScrollable Then
                    _scrollablePendent = g.MeasureString(valor, font, CInt(rectTexte.Width)).Height > rectTexte.Height
                End If
            Else
                format.LineAlignment = StringAlignment.Center
                format.FormatFlags = StringFormatFlags.NoWrap
            End If
            format.Trimming = StringTrimming.None

            ' Les caselles de creu es pinten amb una X centrada
            If _camp.TipusEditorCamp = Camp.eTipusEditorCamp.Check Then
                format.Alignment = StringAlignment.Center
                format.LineAlignment = StringAlignment.Center
            End If

            g.DrawString(valor, font, brush, rectTexte, format)
        End Using
    End Sub

    Private Function TextCamp(ByVal enVisor As Boolean) As String
        Dim valor As String

        If _camp.TipusEditorCamp = Camp.eTipusEditorCamp.Check Then
            ' Qualsevol valor que no sigui buit, "0" o "NO" és una casella marcada
            valor = _camp.Valor
            If valor = String.Empty OrElse valor = "0" OrElse valor = "NO" Then Return String.Empty
            Return "X"
        End If

        ' En el visor els números decimals es mostren amb els decimals triats a la barra d'eines
        If enVisor AndAlso _camp.TipusCamp = Camp.eTipusCamp.NumericDecimal Then
            valor = _camp.ValorDecimal(_aplicacio.Propietats.NumDecimalsVisu)
        Else
            valor = _camp.Valor
        End If

        If valor Is Nothing Then valor = String.Empty
        Return valor
    End Function

    Private Function ColorFont() As Color
        Select Case _camp.Color
            Case Camp.eColor.Blau
                Return Color.Blue
            Case Camp.eColor.Vermell
                Return Color.Red
            Case Camp.eColor.Verd
                Return Color.Green
            Case Else
                Return Color.Black
        End Select
    End Function

End Class
