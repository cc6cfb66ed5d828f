Imports System.Drawing
Imports System.IO
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Depuracion.Formularios.Cache
Imports Cyrania.CDRom.Metadatos.Interfaz
Imports Galvelor.AlviLia
Imports Galvelor.AlviLia.MiroRen
Imports Newtonsoft.Json.Linq

Namespace Global.Cyrania.CDRom.Depuracion.Formularios.GestorVisualizacion

    ''' <summary>
    ''' Da la definición de formulario (Formul) con que se muestra un cuestionario, enlazada con el
    ''' FormulValor que guarda la caché de formularios. La visualización del tipo, subtipo y ejercicio
    ''' (texto JSON {tipo, subtipo, ejercicio, paginas:[{pagina, titulo, claves}], longitudes:{clave: longitud}})
    ''' da las páginas, las claves de cada una y la longitud máxima de cada clave, que sale de sus metadatos;
    ''' cada clave se coloca en una fila con su descripción a la izquierda.
    ''' Guarda un Formul por cuestionario hasta que se descargan los de su empresa.
    ''' </summary>
    Public Class GestorVisualizacion
        Private Const ANCHO_PAGINA As Integer = 1240
        Private Const ALTO_PAGINA As Integer = 1754
        Private Const MARGEN As Integer = 80
        Private Const ALTO_FILA As Integer = 50
        Private Const X_CAMPO As Integer = 820
        Private Const ANCHO_CAMPO As Integer = 340
        Private Const ALTO_CAMPO As Integer = 36

        Private vFormulsGlob As FormulsGlob
        Private iVisualizaciones As IVisualizaciones
        Private formuls As New Dictionary(Of IDInstCuest, Formul)

        Public Sub New(ByVal FormulsGlob As FormulsGlob, ByVal iVis As IVisualizaciones)
            vFormulsGlob = FormulsGlob
            iVisualizaciones = iVis
        End Sub

        ''' <summary>
        ''' Devuelve el formulario del cuestionario con sus valores, o Nothing si la caché no tiene el
        ''' cuestionario. Si la caché ha vuelto a cargar los valores, el formulario se enlaza con los nuevos.
        ''' </summary>
        Public Function DameFormul(ByVal idCuest As IDInstCuest, ByVal modificable As Boolean) As Formul
            Dim fv As FormulValor = vFormulsGlob.DameFormulValor(idCuest, modificable)
            If fv Is Nothing Then Return Nothing

            Dim formul As Formul = Nothing
            If formuls.TryGetValue(idCuest, formul) Then
                If formul.GetFormulValor(0) IsNot fv Then formul.SetFormulValor(fv)
            Else
                formul = CreaFormul(idCuest, fv)
                formuls.Add(idCuest, formul)
            End If
            Return formul
        End Function

        ''' <summary>
        ''' Quita los formularios de los cuestionarios de la empresa.
        ''' </summary>
        Public Sub DescargarFormulsEmpresa(ByVal idEmpresa As String)
            Dim ids As New List(Of IDInstCuest)
            For Each id As IDInstCuest In formuls.Keys
                If id.COD_ID_EMPRESA = idEmpresa Then ids.Add(id)
            Next
            For Each id As IDInstCuest In ids
                formuls.Remove(id)
            Next
        End Sub

        Private Function CreaFormul(ByVal idCuest As IDInstCuest, ByVal fv As FormulValor) As Formul
            Dim idVis As IDVisualizacion
            idVis.COD_TIPO_CUESTIONARIO = idCuest.COD_TIPO_CUESTIONARIO
            idVis.COD_SUBTIPO_CUESTIONARIO = idCuest.COD_SUBTIPO_CUESTIONARIO
            idVis.COD_EJERCICIO = idCuest.COD_EJERCICIO
            Dim visualizacion As JObject = JObject.Parse(iVisualizaciones.DameVisualizacion(idVis))

            Dim formul As New Formul(idCuest.COD_TIPO_CUESTIONARIO & "_" & idCuest.COD_SUBTIPO_CUESTIONARIO & "_" & idCuest.COD_EJERCICIO.ToString)
            formul.DescForm = fv.IdFormul.Descripcion
            Dim idxFv As Integer = formul.AddFormulValor(fv)

            For Each pagina As JObject In visualizacion("paginas")
                Dim full As New Full()
                full.NomFull = pagina.Value(Of String)("titulo")
                Dim numFull As Integer = formul.AddFull(full)
                Dim svg As New System.Text.StringBuilder
                svg.AppendFormat("<svg xmlns=""http://www.w3.org/2000/svg"" width=""210mm"" height=""297mm"" viewBox=""0 0 {0} {1}"">", ANCHO_PAGINA, ALTO_PAGINA)
                svg.AppendFormat("<text x=""{0}"" y=""{0}"" font-size=""40"">{1}</text>", MARGEN, Security.SecurityElement.Escape(full.NomFull))

                ' Las claves que el cuestionario no tiene (subtipo, vigencia) no se muestran.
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
    ''' Solo puede existir una instancia de gestor de visualización.
    ''' </summary>
    Public Class singletonGestorVisualizacion
        Private Shared pGestorVisualizacionApp As GestorVisualizacion

        Public Shared Property Instancia() As GestorVisualizacion
            Get
                If pGestorVisualizacionApp Is Nothing Then
                    Throw New System.Exception("Error de programación. Hay que asignar un GestorVisualizacion al singletonGestorVisualizacion.")
                End If
                Return pGestorVisualizacionApp
            End Get
            Set(ByVal value As GestorVisualizacion)
                pGestorVisualizacionApp = value
            End Set
        End Property
    End Class

End Namespace
