Imports System.Drawing
Imports System.IO
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.MiroRen

''' <summary>
''' Formulari de prova de dues pàgines A4 a 150 ppp amb fons SVG: a la primera, C1 (decimal, màxim
''' 10000, valor 1,5) i C2 (text buit); a la segona, C3 (text "Girona").
''' </summary>
Friend Module FormulariProva
    Friend Function NouFormul() As Formul
        Dim id As New IdFormul()
        id.SetStringId("ID_CUEST", "1")
        Dim fv As New FormulValor(id)
        Afegeix(fv, "C1", "1.5", EVisuTipus.e_VT_DECIMAL)
        Afegeix(fv, "C2", "", EVisuTipus.e_VT_TEXTE)
        Afegeix(fv, "C3", "Girona", EVisuTipus.e_VT_TEXTE)

        Dim f As New Formul("PROVA")
        Dim fons As Byte() = System.Text.Encoding.UTF8.GetBytes("<svg xmlns=""http://www.w3.org/2000/svg"" width=""210mm"" height=""297mm""/>")
        For i As Integer = 0 To 1
            f.AddFull(New Full())
            f.GetFull(i).SetFons(New Rectangle(0, 0, 1240, 1754), New MemoryStream(fons))
            f.GetFull(i).NomFull = "PG" & (i + 1)
        Next
        Dim idx As Integer = f.AddFormulValor(fv)
        f.NewVisual(0, "C1", idx).Pos = New Rectangle(100, 100, 400, 40)
        f.NewVisual(0, "C2", idx).Pos = New Rectangle(100, 200, 400, 40)
        f.NewVisual(1, "C3", idx).Pos = New Rectangle(100, 100, 400, 40)
        f.GetVisual(0).MaxRang = "10000"
        Return f
    End Function

    Private Sub Afegeix(fv As FormulValor, nom As String, valor As String, tipus As EVisuTipus)
        Dim v As New ValorCampExpr()
        v.Init(nom, valor, tipus)
        fv.AddVar(v)
    End Sub

    ''' <summary>Cert si hi ha algun píxel fosc dins el rectangle</summary>
    Friend Function TeTinta(bmp As Bitmap, r As Rectangle) As Boolean
        For y As Integer = r.Top To r.Bottom - 1
            For x As Integer = r.Left To r.Right - 1
                If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then Return True
            Next
        Next
        Return False
    End Function
End Module
