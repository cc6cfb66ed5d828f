''' <summary>
''' Holds application-wide constants and shared settings. These include the questionnaire type, the
''' working year read once from settings, the plan and first-year values, the CNAE and emprendedor
''' year thresholds, and the download and installer names.
''' </summary>
Public Class Constantes
    Public Const TipoCuestionario = "CBB"

    Public Shared EjercicioAplicacion As Integer = My.Settings.EjercicioAplicacion
    Public Const PlanContableActual As Integer = 2007

    ''' <summary>
    ''' Primer ejercicio disponible en la organización para rellenar
    ''' </summary>
    Public Const PrimerEjercicio As Integer = 2008

    Public Shared EjercicioInicioCNAE25 As Integer = 2020
    Public Shared EjercicioFinCNAE09 As Integer = 2024
    Public shared EjercicioEmprendedor as Integer = 2024


    Public Const URLDescargas = "https://descargas.example/d2versiones/"
    Public Const NombreSetup As String = "Instalar_D2_XXXX.exe"
End Class
