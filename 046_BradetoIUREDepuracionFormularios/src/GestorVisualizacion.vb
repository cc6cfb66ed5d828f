Imports System.Drawing
Imports System.IO
Imports BradeTo.D2.Depuracion.Interfaz
Imports Bradeto.IURE.Depuracion.Formularios.Cache
Imports Bradeto.IURE.Utiles
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.MiroRen
Imports Newtonsoft.Json.Linq

Namespace Global.Bradeto.IURE.Depuracion.Formularios.GestorVisualizacion

    ''' <summary>
    ''' Da la definición de formulario (Formul) de un cuestionario IURE enlazada con el FormulValor de
    ''' la caché. La visualización Metadatos&lt;ejercicio&gt;\Visual_&lt;tipo&gt;_&lt;subtipo&gt;.alviLia (texto JSON
    ''' {tipo, subtipo, ejercicio, paginas:[{pagina, titulo, claves}], longitudes:{clave: longitud}} comprimido
    ''' con BZip2) da las páginas, sus claves y la longitud máxima de cada clave, que sale de sus metadatos;
    ''' cada clave va en una fila con su descripción a la izquierda.
    ''' </summary>
    Public Class GestorVisualizacion
        Private Const ANCHO_PAGINA As Integer = 1240
        Private Const ALTO_PAGINA As Integer = 1754
        Private Const MARGEN As Integer = 80
        Private Const ALTO_FILA As Integer = 50
        Private Const X_CAMPO As Integer = 820
        Private Const ANCHO_CAMPO As Integer = 340
        Private Const ALTO_CAMPO As Integer = 36

        Private ReadOnly vFormulsGlob As FormulsGlob
        Private ReadOnly formuls As New Dictionary(Of InfoCuest, Formul)

        Public Sub New(ByVal formulsGlob As FormulsGlob)
            vFormulsGlob = formulsGlob
        End Sub

        ''' <summary>
        ''' Si la caché ha vuelto a cargar los valores, el formulario se enlaza con los nuevos.
        ''' </summary>
        Public Function DameFormul(ByVal idCuest As InfoCuest, ByVal modificable As Boolean) As Formul
            Dim fv As FormulValor = vFormulsGlob.DameFormulValor(idCuest)
            fv.Modificable = modificable
            Dim formul As Formul = Nothing
            If formuls.TryGetValue(idCuest, formul) Then
                If formul.GetFormulValor(0) IsNot fv Then formul.SetFormulValor(fv)
            Else
                formul = CreaFormul(idCuest, fv)
                formuls.Add(idCuest, formul)
            End If
            Return formul
        End Function

        Private Function CreaFormul(ByVal idCuest As InfoCuest, ByVal fv As FormulValor) As Formul
            Dim fichero As String = Path.Combine(Ficheros.DameRutaMetadatos(idCuest.COD_EJERCICIO_METADATOS),
                                                 "Visual_" & idCuest.COD_TIPO_CUESTIONARIO & "_" & idCuest.COD_SUBTIPO_CUESTIONARIO & ".alviLia")
            Dim visualizacion As JObject = JObject.Parse(Galvelor.GARRATRA.Zip.BZip2.Decompress(File.ReadAllText(fichero)))

            Dim formul As New Formul(idCuest.COD_TIPO_CUESTIONARIO & "_" & idCuest.COD_SUBTIPO_CUESTIONARIO & "_" & idCuest.COD_EJERCICIO_METADATOS.ToString)
            formul.DescForm = fv.IdFormul.Descripcion
            Dim idxFv As Integer = formul.AddFormulValor(fv)

            For Each pagina As JObject In visualizacion("paginas")
                Dim full As New Full()
                full.NomFull = "PG" & pagina.Value(Of String)("pagina")
                Dim numFull As Integer = formul.AddFull(full)
                Dim svg As New System.Text.StringBuilder
                svg.AppendFormat("<svg xmlns=""http://www.w3.org/2000/svg"" width=""210mm"" height=""297mm"" viewBox=""0 0 {0} {1}"">", ANCHO_PAGINA, ALTO_PAGINA)
                svg.AppendFormat("<text x=""{0}"" y=""{0}"" font-size=""40"">{1}</text>", MARGEN, Security.SecurityElement.Escape(pagina.Value(Of String)("titulo")))
                ' Las claves que el cuestionario no tiene en su ejercicio no se muestran.
                Dim fila As Integer = 0
                For Each clave As JToken In pagina("claves")
                    Dim camp As IValorCampExpr = fv.GetCamp(clave.ToString)
                    If camp IsNot Nothing Then
                        Dim y As Integer = 2 * MARGEN + fila * ALTO_FILA
                        Dim visual As Visual = formul.NewVisual(numFull, clave.ToString, idxFv)
                        visual.Pos = New Rectangle(X_CAMPO, y, ANCHO_CAMPO, ALTO_CAMPO)
                        visual.Longi = visualizacion("longitudes").Value(Of Integer)(clave.ToString)
                        svg.AppendFormat("<text x=""{0}"" y=""{1}"" font-size=""26"">{2}</text>", MARGEN, y + 27, Security.SecurityElement.Escape(camp.Descripcion))
                        fila += 1
                    End If
                Next
                svg.Append("</svg>")
                full.SetFons(New Rectangle(0, 0, ANCHO_PAGINA, ALTO_PAGINA), New MemoryStream(System.Text.Encoding.UTF8.GetBytes(svg.ToString)))
            Next
            Return formul
        End Function

    End Class

    ''' <summary>
    ''' Gestor de visualización del formulario en uso.
    ''' </summary>
    Public Class singletonGestorVisualizacion
        Public Shared Property Instancia As GestorVisualizacion
    End Class

End Namespace
