' Holds application-wide shared state: the main form, the deposit being worked on, and a small
' settings dataset. The dataset is stored as ds.xml in a folder under CommonApplicationData named
' after the application's exercise. CargarDatosAplicacion must run before DatosAplicacion, which
' reads the first row. Assigning a deposit prepares it, using the main form's debugging setting,
' so FormularioPrincipal must be set first.
Imports Galvelor.GARRATRA.Controles
Imports Galvelor.GARRATRA.Controles.Wizard
Imports BradeTo.D2.Utiles

Public Class Globales
    Private Shared mFormularioPrincipal As frmPrincipal
    Private Shared mDepositoActual As Deposito

    Private Shared dataset As dsDatosAplicacion

    Public Shared Property FormularioPrincipal() As frmPrincipal
        Get
            Return mFormularioPrincipal
        End Get
        Set(ByVal Value As frmPrincipal)
            mFormularioPrincipal = Value
        End Set
    End Property

    Public Shared Property DepositoActual() As Deposito
        Get
            Return mDepositoActual
        End Get
        Set(ByVal value As Deposito)
            mDepositoActual = value
            If Not value Is Nothing Then
                ' If FormularioPrincipal is still Nothing, assigning a non-null deposit throws
                ' here. Assigning Nothing clears the current deposit without any preparation.
                value.PrepararDepuracion(FormularioPrincipal.Depuracion)
                value.PrepararDocumentos()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Sólo se puede inicializar una vez
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub CargarDatosAplicacion()
        dataset = New dsDatosAplicacion
        Try
            ' The path is <CommonApplicationData>\D2_<exercise>\ds.xml, the same folder that
            ' GuardarDatosAplicacion writes to.
            Dim Ruta As String = IO.Path.Combine(IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "D2_" & Constantes.EjercicioAplicacion), "ds.xml")
            If IO.File.Exists(Ruta) Then
                dataset.ReadXml(Ruta)
            Else
                ' A missing file produces one default row, so DatosAplicacion always has a row 0.
                dataset.Datos.AddDatosRow(1, New Date(2000, 1, 1), True, "", "", "", New Date(2000, 1, 1), "")
            End If
        Catch ex As Exception
            ' Any read error falls back to adding the same default row, so startup continues
            ' without saved data.
            dataset.Datos.AddDatosRow(1, New Date(2000, 1, 1), True, "", "", "", New Date(2000, 1, 1), "")
        End Try
    End Sub

    Public Shared Function DatosAplicacion() As dsDatosAplicacion.DatosRow
        ' Throws if CargarDatosAplicacion has not run yet, because the dataset is still Nothing.
        Return dataset.Datos(0)
    End Function

    ''' <summary>
    ''' No guarda los datos de las visualizaciones
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub GuardarDatosAplicacion()
        Dim CarpetaD2 As String = IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "D2_" & Constantes.EjercicioAplicacion)
        Try
            ' The folder is created here because loading never creates it, so it may not exist on
            ' the first save.
            If Not IO.Directory.Exists(CarpetaD2) Then IO.Directory.CreateDirectory(CarpetaD2)
            Dim Ruta As String = IO.Path.Combine(CarpetaD2, "ds.xml")
            dataset.WriteXml(Ruta)
        Catch ex As Exception
            ' The original exception is discarded, and the caller sees only the folder path.
            Throw New Exception("Error al guardar los datos de aplicación en: " & CarpetaD2)
        End Try
    End Sub
End Class
