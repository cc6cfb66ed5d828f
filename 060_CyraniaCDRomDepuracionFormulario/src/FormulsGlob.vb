' Keeps a cache of FormulsEmpresa objects, one per company identifier, and routes every request
' for a questionnaire to the entry for that company. Lookups that return form values or initial
' states go through DameFormulsEmpresa, which builds the company entry on first use. Save, unload
' and dataset requests act only on companies already in the cache. If the company is not cached,
' they do nothing or return Nothing. Resetting one company or all of them calls Inicializar on
' each entry being dropped and then invalidates the base class data. The IIntegracionDepuracion
' members return fixed values and never touch the cache.
Imports Cyrania.CDRom.Depuracion.Interfaz
Imports Cyrania.CDRom.Comunes.Datos.DataSets.Depuracion
Imports System.Data
Imports Galvelor.AlviLia

''' <summary>
''' Clase que representa una agrupación de Formularios de Depuración.
''' </summary>
Public Class FormulsGlob
    Inherits Galvelor.AlviLia.EntornDepuracio
    Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion


    ''' <summary>
    ''' Keyed by COD_ID_EMPRESA, holding at most one FormulsEmpresa per company. Entries are added
    ''' only by DameFormulsEmpresa and by the rekeying in CambiaIdEmpresa.
    ''' </summary>
    Private htEmpresas As New Dictionary(Of String, FormulsEmpresa)

    ''' <summary>
    ''' Passed unchanged to every FormulsEmpresa this class creates, so all cached companies share
    ''' the same questionnaire.
    ''' </summary>
    Private iCuestionario As ICuestionario

    Public Sub New(ByVal iCuest As ICuestionario)
        Me.iCuestionario = iCuest
    End Sub

    Public ReadOnly Property Cuestionario() As ICuestionario
        Get
            Return iCuestionario
        End Get
    End Property

    ''' <summary>
    ''' Starts at 1, and the setter stores any integer without checking its range.
    ''' </summary>
    Private _trimestreMaximoEnvio As Integer = 1
    Public Property TrimestreMaximoEnvio() As Integer
        Get
            Return _trimestreMaximoEnvio
        End Get
        Set(ByVal value As Integer)
            _trimestreMaximoEnvio = value
        End Set
    End Property

#Region "Metodos que controlan el almacenamiento en caché"

    ''' <summary>
    ''' El ejemplo más típico de uso es al salir de PortaFirmas
    ''' </summary>
    Public Sub InicializarEmpresas()
        ' Each cached company is reset while it is still reachable. Clearing the dictionary first
        ' would lose the references needed to call Inicializar.
        For Each EmpresaAInicializar As FormulsEmpresa In htEmpresas.Values
            EmpresaAInicializar.Inicializar()
        Next
        htEmpresas.Clear()
        ' Base data is invalidated even when the cache was already empty.
        MyBase.InvalidaDades()
    End Sub

    Public Sub InicializarEmpresa(ByVal IdentificadorEmpresa As String)
        ' An unknown identifier skips the reset, but the base data is still invalidated below.
        If htEmpresas.ContainsKey(IdentificadorEmpresa) Then
            htEmpresas.Item(IdentificadorEmpresa).Inicializar()
            htEmpresas.Remove(IdentificadorEmpresa)
        End If
        MyBase.InvalidaDades()
    End Sub

    Public Sub CambiaSubtipoCuestionario(ByVal idInstCuest As IDInstCuest, ByVal nuevoSubtipo As String)
        ' A subtype change for a company that is not cached is silently dropped. The next lookup
        ' for that company builds a fresh entry instead.
        If htEmpresas.ContainsKey(idInstCuest.COD_ID_EMPRESA) Then
            htEmpresas.Item(idInstCuest.COD_ID_EMPRESA).CambiaSubtipoCuestionario(idInstCuest, nuevoSubtipo)
        End If
    End Sub

    Public Sub CambiaIdEmpresa(ByVal idInstCuest As IDInstCuest, ByVal nuevoIdEmpresa As String)
        If htEmpresas.ContainsKey(idInstCuest.COD_ID_EMPRESA) Then
            ' Checked before anything changes, so a clash leaves both the entry and the dictionary
            ' untouched. For example, moving "A" to "B" while "B" is cached throws here. If "B" is
            ' not cached, the "A" entry is renamed and re-added under "B".
            If htEmpresas.ContainsKey(nuevoIdEmpresa) Then
                Throw New Exception("No se puede cambiar el identificador de empresa (CIF) por uno ya existente en la cache: " & nuevoIdEmpresa)
            End If
            Dim EmpresaACambiar As FormulsEmpresa = htEmpresas.Item(idInstCuest.COD_ID_EMPRESA)
            ' The entry is updated before it is rekeyed. If this call throws, the dictionary still
            ' holds the entry under its old key.
            EmpresaACambiar.CambiaIdEmpresa(idInstCuest, nuevoIdEmpresa)
            htEmpresas.Remove(idInstCuest.COD_ID_EMPRESA)
            htEmpresas.Add(nuevoIdEmpresa, EmpresaACambiar)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Creates and caches the company entry if it is missing, so calling this has the side effect
    ''' of growing the cache.
    ''' </summary>
    Public Function DameFormulValor(ByVal idInstCuest As IDInstCuest, ByVal Modificable As Boolean) As Galvelor.AlviLia.FormulValor
        Return DameFormulsEmpresa(idInstCuest.COD_ID_EMPRESA).DameFormulValor(idInstCuest, Modificable)
    End Function

#Region "Metodos que controlan el almacenamiento de formularios"

    ''' <summary>
    ''' Almacena los formularios modificables almacenados
    ''' </summary>
    Public Sub GuardarCuestModificables(ByVal identificadorEmpresa As String)
        If htEmpresas.ContainsKey(identificadorEmpresa) Then
            ' False asks for a normal save. The forcing variant below passes True, which the
            ' company uses to save a form even when a later Sent form exists.
            htEmpresas.Item(identificadorEmpresa).GuardarCuestionariosModificables(False)
        End If
    End Sub

    ''' <summary>
    ''' Almacena los formularios modificables almacenados.
    ''' Se ha añadido el parámetro forzarGrabacion para el caso de que haya un formulario Borrador Actualizado y otro Enviado posterior
    ''' y se quiere pasar el Borrador Actualizado a Enviado
    ''' </summary>
    Public Sub GuardarCuestModificablesForzarGrabacion(ByVal identificadorEmpresa As String)
        If htEmpresas.ContainsKey(identificadorEmpresa) Then
            ' Like GuardarCuestModificables, this ignores a company that is not cached, because
            ' there would be nothing to save.
            htEmpresas.Item(identificadorEmpresa).GuardarCuestionariosModificables(True)
        End If
    End Sub

    ''' <summary>
    ''' Descarga de memoria los formularios modificables almacenados
    ''' </summary>        
    Public Sub DescargarCuestionariosModificables(ByVal IdentificadorEmpresa As String)
        If htEmpresas.ContainsKey(IdentificadorEmpresa) Then
            ' Only unloads forms held by a cached company. The company entry itself stays in the
            ' dictionary.
            htEmpresas.Item(IdentificadorEmpresa).DescargarCuestionariosModificables()
        End If
    End Sub

    ''' <summary>
    ''' Descarga de memoria los formularios no modificables almacenados
    ''' </summary>
    Public Sub DescargarCuestionariosConsulta(ByVal IdentificadorEmpresa As String)
        If htEmpresas.ContainsKey(IdentificadorEmpresa) Then
            htEmpresas.Item(IdentificadorEmpresa).DescargarCuestionariosConsulta()
        End If
    End Sub

    ''' <summary>
    ''' Devuelve los registros correspondientes a los formularios modificables almacenados
    ''' </summary>
    Public Function DameDsCuestionariosModificables(ByVal identificadorEmpresa As String) As DSTInstCuestCDRom
        ' Returns Nothing for a company that is not cached, so callers must check before using the
        ' dataset.
        If htEmpresas.ContainsKey(identificadorEmpresa) Then
            Return htEmpresas.Item(identificadorEmpresa).DameDsCuestionariosModificables()
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Devuelve los registros correspondientes a los formularios no modificables almacenados
    ''' </summary>
    Public Function DameDsCuestionariosConsulta(ByVal identificadorEmpresa As String) As DSTInstCuestCDRom
        ' Same rule as the editable dataset: an uncached company yields Nothing rather than an
        ' empty dataset.
        If htEmpresas.ContainsKey(identificadorEmpresa) Then
            Return htEmpresas.Item(identificadorEmpresa).DameDsCuestionariosConsulta()
        Else
            Return Nothing
        End If
    End Function

    Public Function DameSituInicial(ByVal idInstCuest As IDInstCuest) As Integer
        ' Goes through DameFormulsEmpresa, so an uncached company is created before its initial
        ' state is read.
        Return DameFormulsEmpresa(idInstCuest.COD_ID_EMPRESA).DameSituInicial(idInstCuest)
    End Function

    ''' <summary>
    ''' Lazy get-or-create for a company entry. The same identifier serves as the dictionary key and
    ''' as the constructor argument, so each entry's own id matches its key. A Nothing identifier
    ''' makes ContainsKey throw.
    ''' </summary>
    Private Function DameFormulsEmpresa(ByVal IdentificadorEmpresa As String) As FormulsEmpresa
        If htEmpresas.ContainsKey(IdentificadorEmpresa) Then
            Return htEmpresas.Item(IdentificadorEmpresa)
        Else
            ' The new entry receives this object as its owner along with the shared questionnaire.
            Dim nvaEmpresa As New FormulsEmpresa(Me, IdentificadorEmpresa, iCuestionario)
            htEmpresas.Add(IdentificadorEmpresa, nvaEmpresa)
            Return nvaEmpresa
        End If
    End Function

#End Region

    Private Sub ValidaUKIdInstCuest(ByVal idInstCuest As IDInstCuest, ByVal modificable As Boolean)
        ' Rejects missing company, type or subtype codes and non-positive plan or year. The
        ' quarter may be zero: COD_TRIMESTRE 0 passes, while -1 throws.
        If idInstCuest.COD_ID_EMPRESA Is Nothing _
            OrElse idInstCuest.COD_PLAN_CONTABLE <= 0 _
            OrElse idInstCuest.COD_EJERCICIO <= 0 _
            OrElse idInstCuest.COD_TIPO_CUESTIONARIO Is Nothing _
            OrElse idInstCuest.COD_SUBTIPO_CUESTIONARIO Is Nothing _
            OrElse idInstCuest.COD_TRIMESTRE < 0 _
            Then

            Throw New Exception("El idInstCuest no tiene los campos que lo identifican llenos.")
        End If
    End Sub

#Region "IIntegracionDepuracion Membres"

    ''' <summary>
    ''' The members in this region return fixed neutral values (Nothing, 0 or False) regardless of
    ''' their arguments, and none of them read the company cache.
    ''' </summary>
    Public Function IDep_DameCabeceraCuestionario(ByVal codNintEmpresa As Long, ByVal idInstCuest As Long) As System.Data.DataRow Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_DameCabeceraCuestionario
        Return Nothing
    End Function

    Public Function IDep_DameFormulValor(ByVal idFormulCyrania As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania, ByVal Modificable As Boolean) As Galvelor.AlviLia.FormulValor Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_DameFormulValor
        Return Nothing
    End Function

    Public Function IDep_DameSituInicial(ByVal idFormulCyrania As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania) As Integer Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_DameSituInicial
        Return 0
    End Function

    Public Function IDep_DameTipoFechaDeCierre(ByVal codNintEmpresa As Long, ByVal TipoCuestionario As String, ByVal Serie As Integer) As Integer Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_DameTipoFechaDeCierre
        Return 0
    End Function

    Public Function IDep_DameUltimoFormulValor(ByVal idFormulCyrania As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania, ByVal TipoCuestionario As String, ByVal EjercicioInicial As Integer, ByVal TrimestreInicial As Integer, ByVal criterio As Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_Criterio) As Galvelor.AlviLia.FormulValor Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_DameUltimoFormulValor
        Return Nothing
    End Function

    ''' <summary>
    ''' A result of False here means the link checks never report every linked form as present,
    ''' signed or complete.
    ''' </summary>
    Public Function IDep_VinculacionExistenTodos(ByVal idGrupo As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania, ByVal ejercicio As Integer, ByVal trimestre As Integer, ByVal Escisiones As Boolean) As Boolean Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_VinculacionExistenTodos
        Return False
    End Function

    Public Function IDep_VinculacionTodosFirmados(ByVal idGrupo As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania, ByVal ejercicio As Integer, ByVal trimestre As Integer) As Boolean Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_VinculacionTodosFirmados
        Return False
    End Function

    Public Function IDep_VinculacionTodosPerfectos(ByVal idGrupo As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania, ByVal ejercicio As Integer, ByVal trimestre As Integer) As Boolean Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_VinculacionTodosPerfectos
        Return False
    End Function

    Public Function IDep_DameSituConjunto(ByVal idFormulCyrania As Galvelor.AlviLia.Cyrania.CuestCyrania.IdFormulCyrania, ByVal nombreConjunto As String) As Integer Implements Cyrania.Garmenix.Gtc.CDRom.IntegracionDepuracion.IIntegracionDepuracion.IDep_DameSituConjunto
        Return 0
    End Function

#End Region

End Class
