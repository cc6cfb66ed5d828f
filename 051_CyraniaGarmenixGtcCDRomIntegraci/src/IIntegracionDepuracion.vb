Option Explicit On
Option Strict On
Option Compare Binary

''' <summary>
''' Implementers must also supply every member of Galvelor.AlviLia.IEntornDepuracio. Because .NET
''' Framework 4.6.1 interfaces carry no default bodies, adding or changing a member here breaks
''' every existing implementation until each one is updated.
''' </summary>
Public Interface IIntegracionDepuracion
    Inherits Galvelor.AlviLia.IEntornDepuracio

    ' ************************************************************
    ' Funciones de navegación
    ' ************************************************************

    ''' <resumen>
    ''' Devuelve el id de situación equivalente a un conjunto 
    ''' </resumen>
    ''' <param name="idFormulCyrania">Identificador del Formulario</param> 
    ''' <param name="nombreConjunto">Es el nombre identificativo del conjunto</param>
    ''' <returns>ID situación</returns>
    ''' <remarks>no puede haber dos conjuntos con el mismo nombre en la misma situacion
    ''' nombreConjunto "Consolidado" ó "No Consolidado"</remarks>
    Function IDep_DameSituConjunto(ByVal idFormulCyrania As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania, ByVal nombreConjunto As String) As Integer


    ''' <resumen>
    ''' Devuelve el valor formulario autorizado en la situación actual
    ''' </resumen>
    ''' <param name="idFormulCyrania">Identificador del Formulario</param> 
    ''' <returns>Formulario</returns>
    ''' <remarks>Si Modificable = False, permite leer pero no modificar. Se debe invocar la función DameSituActual(idFormulCyrania) para obtener la 
    ''' situación autorizada y posteriormente invocar a la función
    ''' DameValFrm(IdFrmCyrania, idSituacion, Modificable) para obtener el valor formulario actual</remarks>
    Function IDep_DameFormulValor(ByVal idFormulCyrania As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania, Modificable As Boolean) As Galvelor.AlviLia.FormulValor


    ''' <summary>
    ''' Selects which stored version IDep_DameUltimoFormulValor may return. Being nested, it is
    ''' written IIntegracionDepuracion.IDep_Criterio outside this interface. Members take
    ''' implicit Integer values in declaration order (0 to 3), so inserting or reordering them
    ''' changes the number behind each name for any caller that stores or compares the value as
    ''' an Integer. Under Option Strict On such conversions need an explicit cast.
    ''' </summary>
    Enum IDep_Criterio
        ''' <summary>
        ''' Value 0, which is also what an unassigned IDep_Criterio variable or field holds, so
        ''' a caller that forgets to set the criterion gets this one.
        ''' </summary>
        QueExista
        ''' <summary>
        ''' Value 1.
        ''' </summary>
        FirmadoBuenoAlgunaVez
        ''' <summary>
        ''' Value 2.
        ''' </summary>
        FirmadoBueno
        ''' <summary>
        ''' Value 3. Appending new members after this one keeps the existing numbers unchanged.
        ''' </summary>
        FirmadoNoApto
    End Enum

    ''' <resumen>
    ''' Devuelve el último valor formulario del cuestionarioformulario + ejercicio + trimestre (versión más moderna)
    ''' </resumen>
    ''' <param name="idFormulCyrania">Identificador del Formulario</param> 
    ''' <returns>Formulario</returns>
    ''' <remarks>Sólo del conjunto activo, no del resto de conjuntos del formulario.
    ''' En el caso de cuestionarios bloque se devuelve la última firma del conjunto bloque. </remarks>
    Function IDep_DameUltimoFormulValor(ByVal idFormulCyrania As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania,
                                        ByVal TipoCuestionario As String, ByVal EjercicioInicial As Integer, ByVal TrimestreInicial As Integer,
                                        ByVal criterio As IDep_Criterio) As Galvelor.AlviLia.FormulValor


    ''' <resumen>
    ''' Devuelve el id de situación origen del FrmFrm asociado al codFormul, codPublicOfic, codPublicEnti, codEdicion, serie.
    ''' </resumen>
    ''' <param name="idFormulCyrania">Identificador del Formulario</param> 
    ''' <returns>ID situación</returns>
    ''' <remarks>no puede haber dos conjuntos con el mismo nombre en la misma situacion
    ''' Es el id de situación Fundamento (formulario activo)</remarks>
    Function IDep_DameSituInicial(ByVal idFormulCyrania As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania) As Integer

    ''' <resumen>
    ''' Devuelve una fila de la tabla criCuesti con los datos correspondientes al caso presentado
    ''' </resumen>
    ''' <param name="codNintEmpresa">Codigo de empresa</param> 
    ''' <param name="idInstCuest">identificador del cuestionario</param> 
    Function IDep_DameCabeceraCuestionario(ByVal codNintEmpresa As Long, _
                                           ByVal idInstCuest As Long) As DataRow

    ''' <resumen>
    ''' Devuelve la fecha de cierre asociada al tipo de cuestionario, año, semestre o trimestre, y acepta 
    ''' como parámetro el tipo de fecha de cierre que debe ser buscada (por ejemplo "4T", "FT").
    ''' </resumen>
    ''' <param name="codNintEmpresa">Codigo de empresa</param> 
    ''' <param name="tipoCuestionario">Tipo de cuestionario de la fecha de cierre buscada</param>
    ''' <param name="serie">Codigo de serie (ejercicio, trimestre, etc) de la fecha de cierre buscada</param>
    Function IDep_DameTipoFechaDeCierre(ByVal codNintEmpresa As Long, ByVal TipoCuestionario As String, ByVal Serie As Integer) As Integer

    ''' <summary>
    ''' Indica si todos los cuestionarios de consolidacion asociados a empresas dependientes
    ''' a través de al menos una participada no consolidada están firmados.
    ''' </summary>
    Function IDep_VinculacionTodosFirmados(ByVal idGrupo As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania,
                                   ByVal ejercicio As Integer, ByVal trimestre As Integer) As Boolean

    ''' <summary>
    ''' Indica si todos los cuestionarios de consolidacion asociados a empresas dependientes
    ''' a través de al menos una participada no consolidada están perfectos.
    ''' </summary>
    Function IDep_VinculacionTodosPerfectos(ByVal idGrupo As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania,
                                   ByVal ejercicio As Integer, ByVal trimestre As Integer) As Boolean

    ''' <summary>
    ''' Indica si existen todos los cuestionarios de consolidación asociados a empresas dependientes
    ''' a través de al menos una participada no consolidada.
    ''' </summary>
    ''' <summary>Para su funcionamiento sólo se necesita tener cargado el plan de cuentas</summary>
    Function IDep_VinculacionExistenTodos(ByVal idGrupo As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania,
                                   ByVal ejercicio As Integer, ByVal trimestre As Integer,
                                   ByVal Escisiones As Boolean) As Boolean

End Interface
