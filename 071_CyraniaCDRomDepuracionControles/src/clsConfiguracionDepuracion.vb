''' <summary>
''' Opciones del control de depuración (usrDepuracion) según el producto que lo aloja: qué
''' pestañas, botones y datos muestra el panel de resultados y el detalle de cada regla.
''' </summary>
Public MustInherit Class clsConfiguracionDepuracion

    ''' <summary> El visor recuerda el último campo de cada página. </summary>
    Public Property guardarPosicionCampoPagina As Boolean
    ''' <summary> El detalle de la regla muestra una sola explicación en lugar de la de la empresa y la de la CB. </summary>
    Public Property mostrarUnaExplicacion As Boolean
    Public Property mostrarSitu As Boolean
    ''' <summary> Pestaña Global con la lista de conjuntos. </summary>
    Public Property mostrarConjuntosGlobal As Boolean
    ''' <summary> Pestañas de los conjuntos de reglas (además de las de relaciones). </summary>
    Public Property mostrarConjuntosReglas As Boolean
    Public Property mostrarDocumentos As Boolean
    Public Property mostrarExportacionExcel As Boolean
    Public Property mostrarGeneracionInforme As Boolean
    Public Property mostrarImprimirRejillaActiva As Boolean
    Public Property mostrarAyudaDepuracion As Boolean
    ''' <summary> Añade (RI=n/NE=n) al título de cada pestaña de conjunto. </summary>
    Public Property mostrarResumenEvaluacionPestanaConjuntos As Boolean
    Public Property mostrarCalculosParciales As Boolean
    ''' <summary> Permite elegir los conjuntos que se pasan. </summary>
    Public Property activacionConjuntos As Boolean
    Public Property guardarPersistenciaSoloAdministrador As Boolean

End Class

''' <summary>
''' Configuración de los cuestionarios del CD-ROM (CBA y CBT): la empresa ve y explica sus relaciones
''' incumplidas; los conjuntos se pasan todos y no se muestran los datos internos de la CB.
''' </summary>
Public Class clsConfiguracionCdRom
    Inherits clsConfiguracionDepuracion

    Public Sub New()
        guardarPosicionCampoPagina = True
        mostrarUnaExplicacion = True
        mostrarSitu = False
        mostrarConjuntosGlobal = False
        mostrarConjuntosReglas = False
        mostrarDocumentos = False
        mostrarExportacionExcel = False
        mostrarGeneracionInforme = True
        mostrarImprimirRejillaActiva = True
        mostrarAyudaDepuracion = True
        mostrarResumenEvaluacionPestanaConjuntos = False
        mostrarCalculosParciales = True
        activacionConjuntos = False
        guardarPersistenciaSoloAdministrador = False
    End Sub

End Class
