Imports System.Drawing.Drawing2D

Public Class ErrorItemPublic
    Public Property Mensaje As String
    Public Property IsWarning As Boolean
    Public ReadOnly Property TipoError As TipoError
        Get
            ' Mensaje must be set before this is read. Upper-casing makes the keyword match
            ' case-insensitive.
            Dim msg = Mensaje.ToUpper()
            ' Capital is checked first, so a message that contains both words counts as Capital.
            If msg.Contains("CAPITAL") Then
                Return TipoError.Capital
            ElseIf msg.Contains("VOTO") Then
                Return TipoError.Voto
            Else
                Return TipoError.Otro
            End If
        End Get
    End Property

    ' Genera un icono 16×16 en alta calidad a partir del icono de sistema
    Public ReadOnly Property Icon As Image
        Get
            ' A new bitmap is built on every read. On any failure the image cell stays empty.
            Try
                Dim sz = New Size(16, 16)
                ' Elegimos el icono de sistema bien para Error o bien para Warning
                Dim si = If(Me.IsWarning, SystemIcons.Warning, SystemIcons.Error)
                ' Creamos un bitmap con la resolución deseada y pintamos en la interpolación bicúbica
                Dim bmp = New Bitmap(sz.Width, sz.Height)
                Using g = Graphics.FromImage(bmp)
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic
                    Using src = si.ToBitmap()
                        g.DrawImage(src, New Rectangle(0, 0, sz.Width, sz.Height))
                    End Using
                End Using
                Return bmp
            Catch
                Return Nothing
            End Try
        End Get
    End Property
End Class
