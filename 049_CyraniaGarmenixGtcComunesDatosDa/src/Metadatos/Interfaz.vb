Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Metadatos
Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Gem

' Acceso a los metadatos de los cuestionarios. Los lectores de disco de Cyrania.CDRom.Metadatos.Negocio
' lo implementan; el gestor de depuración y los cuestionarios lo usan sin conocer el origen.
Namespace Global.Cyrania.CDRom.Metadatos.Interfaz

    ''' <summary>Claves de un tipo de cuestionario y plan contable.</summary>
    Public Structure IDClaves
        Public COD_PLAN_CONTABLE As Decimal
        Public COD_TIPO_CUESTIONARIO As String
    End Structure

    Public Interface IClaves
        Sub VaciarCache()
        Function DameClaves(ByVal idClaves As IDClaves) As DSTClaves
        Function EstaActiva(ByVal clave As DSTClaves.GTC_T_CLAVESRow, ByVal ejercicio As Integer) As Boolean
    End Interface

    ''' <summary>Workflow de depuración de un cuestionario.</summary>
    Public Structure IDWorkflow
        Public COD_TIPO_CUESTIONARIO As String
        Public COD_SUBTIPO_CUESTIONARIO As String
        Public COD_PLAN_CONTABLE As Decimal
        Public COD_EJERCICIO As Integer
        Public COD_WORKFLOW As String
    End Structure

    Public Interface IWorkflows
        Sub VaciarCache()
        ReadOnly Property CodigoPorDefectoWorkflow As String
        Function DameWorkFlow(ByVal idWorkflow As IDWorkflow) As DSTWorkflowDepuracion
    End Interface

    ''' <summary>Fórmulas de importación de un cuestionario.</summary>
    Public Structure IDImportacion
        Public Enum eTipoImportacion
            PreGrabado
            AnioAnterior
        End Enum

        Public COD_TIPO As eTipoImportacion
        Public COD_TIPO_CUESTIONARIO As String
        Public COD_EJERCICIO As Integer
        Public COD_PLAN_CONTABLE As Decimal
    End Structure

    Public Interface IImportaciones
        Function DameImportacion(ByVal idImportacion As IDImportacion) As DSTImportaciones
    End Interface

    ''' <summary>Fórmulas contables de un tipo de cuestionario y ejercicio.</summary>
    Public Structure IDForCon
        Public COD_TIPO_CUESTIONARIO As String
        Public COD_EJERCICIO As Integer
    End Structure

    Public Interface IForCon
        Sub VaciarCache()
        Function DameForCon(ByVal idForCon As IDForCon) As DSTForConDepuracion
    End Interface

    ''' <summary>Jerarquía de actividades (CNAE) de un plan contable.</summary>
    Public Structure IDJerarquiaCnaes
        Public Enum eTipoCnae
            actividades
            Sectores
        End Enum

        Public Enum eNivelCnae
            Niveles_3_Digitos
            Niveles_4_Digitos
        End Enum

        Public planContable As Integer
        Public tipo As eTipoCnae
        Public nivel As eNivelCnae
    End Structure

    Public Interface IJerarquiaCnaes
        Sub VaciarCache()
        Function DameCnaes(ByVal idJerarquiaCnaes As IDJerarquiaCnaes, ByVal ejercicioCuest As Integer) As DSTJerarquiaAAEE
    End Interface

    ''' <summary>Jerarquía CNAE-2025 y correspondencia de cada código CNAE-2009 con los de 2025.</summary>
    Public Interface IJerarquiaCnaes25
        Sub VaciarCache()
        Function DameCnaes() As DSTJerarquiaAAEE
        Function DameConversion09a25() As Dictionary(Of String, List(Of String))
    End Interface

    ''' <summary>Visualización (páginas) de un cuestionario.</summary>
    Public Structure IDVisualizacion
        Public COD_TIPO_CUESTIONARIO As String
        Public COD_SUBTIPO_CUESTIONARIO As String
        Public COD_EJERCICIO As Integer
    End Structure

    Public Interface IVisualizaciones
        Sub VaciarCache()
        ReadOnly Property CodigoPorDefectoVisualizacion As String
        Function DameVisualizacion(ByVal idVisualizacion As IDVisualizacion) As String
    End Interface

End Namespace
