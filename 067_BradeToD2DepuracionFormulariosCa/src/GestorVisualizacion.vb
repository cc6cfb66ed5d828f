Imports System.IO
Imports BradeTo.D2.Depuracion.Interfaz
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Utiles
Imports Galvelor.AlviLia.MiroRen

Namespace Global.BradeTo.D2.Depuracion.Formularios.GestorVisualizacion

    ''' <summary>
    ''' Da la definición de formulario (Formul) de un cuestionario con su FormulValor de la caché.
    ''' La definición se lee de Metadatos&lt;ejercicio&gt;[\&lt;versión&gt;]\Visual_&lt;tipo&gt;_&lt;subtipo&gt;.alviLia,
    ''' o de Visual_&lt;tipo&gt;_&lt;subtipo&gt;_&lt;visualización&gt;_*.alviLia cuando se pide una visualización.
    ''' </summary>
    Public Class GestorVisualizacion

        Private ReadOnly vFormulsGlob As FormulsGlob
        Private ReadOnly htFormuls As New Dictionary(Of String, Formul)

        Public Sub New(ByVal formulsGlob As FormulsGlob)
            vFormulsGlob = formulsGlob
        End Sub

        Public Function DameFormul(ByVal idCuest As InfoCuest, ByVal modificable As Boolean, Optional ByVal visualizacion As String = "") As Formul
            Dim fichero As String = DameFicheroVisual(idCuest, visualizacion)
            If Not htFormuls.ContainsKey(fichero) Then
                htFormuls.Add(fichero, Formul.DeSerialize(File.ReadAllText(fichero)))
            End If
            Dim definicion As Formul = htFormuls(fichero)
            Dim fv As Galvelor.AlviLia.FormulValor = vFormulsGlob.DameFormulValor(idCuest)
            ' Pedidos de sólo lectura (el PDF de la huella, el grafo TR) no bloquean los valores que el visor ya edita.
            If modificable OrElse definicion.GetFormulValor(0) IsNot fv Then fv.Modificable = modificable
            definicion.SetFormulValor(fv)
            Return definicion
        End Function

        Private Function DameFicheroVisual(ByVal idCuest As InfoCuest, ByVal visualizacion As String) As String
            Dim carpeta As String = Ficheros.DameRutaMetadatos(idCuest.COD_EJERCICIO_METADATOS)
            If idCuest.CLAVE_VERSION IsNot Nothing AndAlso idCuest.CLAVE_VERSION.DepositoD2 AndAlso
                Directory.Exists(Path.Combine(carpeta, idCuest.CLAVE_VERSION.Datos.VersionMetadatos)) Then
                carpeta = Path.Combine(carpeta, idCuest.CLAVE_VERSION.Datos.VersionMetadatos)
            End If
            Dim nombre As String = "Visual_" & idCuest.COD_TIPO_CUESTIONARIO & "_" & idCuest.COD_SUBTIPO_CUESTIONARIO
            If visualizacion = "" Then Return Path.Combine(carpeta, nombre & ".alviLia")
            Dim encontrados As String() = Directory.GetFiles(carpeta, nombre & "_" & visualizacion & "_*.alviLia")
            If encontrados.Length = 0 Then Throw New FileNotFoundException("No existe la visualización " & visualizacion, nombre)
            Return encontrados(0)
        End Function

    End Class

    ''' <summary>
    ''' Gestor de visualización del depósito en uso.
    ''' </summary>
    Public Class singletonGestorVisualizacion
        Public Shared Property Instancia As GestorVisualizacion
    End Class

End Namespace
