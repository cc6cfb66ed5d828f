Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Galvelor.GARRATRA.Controles.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property AnchoDeArbolGenerico() As String
            Get
                Return ResourceManager.GetString("AnchoDeArbolGenerico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AnchoDeColumnaGenerico() As String
            Get
                Return ResourceManager.GetString("AnchoDeColumnaGenerico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BotonAbrir() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonAbrir", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonAceptar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonAceptar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonAplicar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonAplicar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonAyuda() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonAyuda", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonBuscar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonBuscar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonCancelar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonCancelar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonCerrar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonCerrar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonConsultar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonConsultar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonDetalle() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonDetalle", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonDuplicar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonDuplicar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonEliminar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonEliminar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonGuardar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonGuardar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonImportar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonImportar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonInsertar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonInsertar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonModificar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonModificar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonRestablecer() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonRestablecer", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property BotonSiguiente() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("BotonSiguiente", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property btnBotonDetalle() As String
            Get
                Return ResourceManager.GetString("btnBotonDetalle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextAceptar() As String
            Get
                Return ResourceManager.GetString("btnTextAceptar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextAplicar() As String
            Get
                Return ResourceManager.GetString("btnTextAplicar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextAyuda() As String
            Get
                Return ResourceManager.GetString("btnTextAyuda", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextBuscar() As String
            Get
                Return ResourceManager.GetString("btnTextBuscar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextCancelar() As String
            Get
                Return ResourceManager.GetString("btnTextCancelar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextCerrar() As String
            Get
                Return ResourceManager.GetString("btnTextCerrar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextConsultar() As String
            Get
                Return ResourceManager.GetString("btnTextConsultar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextDuplicar() As String
            Get
                Return ResourceManager.GetString("btnTextDuplicar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextEliminar() As String
            Get
                Return ResourceManager.GetString("btnTextEliminar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextImportar() As String
            Get
                Return ResourceManager.GetString("btnTextImportar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextInsertar() As String
            Get
                Return ResourceManager.GetString("btnTextInsertar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextModificar() As String
            Get
                Return ResourceManager.GetString("btnTextModificar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property btnTextSiguiente() As String
            Get
                Return ResourceManager.GetString("btnTextSiguiente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Checked() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Checked", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Cierto() As String
            Get
                Return ResourceManager.GetString("Cierto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Congelar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Congelar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Descongelar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Descongelar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property DialogoColor() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DialogoColor", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property DialogoFuente() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DialogoFuente", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorArbolDirAsignandoClaves() As String
            Get
                Return ResourceManager.GetString("ErrorArbolDirAsignandoClaves", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorArbolDirCaracterInvalido() As String
            Get
                Return ResourceManager.GetString("ErrorArbolDirCaracterInvalido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorArbolDirEliminandoClaves() As String
            Get
                Return ResourceManager.GetString("ErrorArbolDirEliminandoClaves", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorArbolDirEliminarCarpeta() As String
            Get
                Return ResourceManager.GetString("ErrorArbolDirEliminarCarpeta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorArbolDirNombreRepetido() As String
            Get
                Return ResourceManager.GetString("ErrorArbolDirNombreRepetido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorArbolDirTextoVacio() As String
            Get
                Return ResourceManager.GetString("ErrorArbolDirTextoVacio", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorColoresClavesVacias() As String
            Get
                Return ResourceManager.GetString("ErrorColoresClavesVacias", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorColoresNoHayTabla() As String
            Get
                Return ResourceManager.GetString("ErrorColoresNoHayTabla", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorDraggedColumnDisposed() As String
            Get
                Return ResourceManager.GetString("ErrorDraggedColumnDisposed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorGrupoDetalleRegistroRepetido() As String
            Get
                Return ResourceManager.GetString("ErrorGrupoDetalleRegistroRepetido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorOcultablePrimario() As String
            Get
                Return ResourceManager.GetString("ErrorOcultablePrimario", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorOcultableSecundario() As String
            Get
                Return ResourceManager.GetString("ErrorOcultableSecundario", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorPersColsAnchoPequeno() As String
            Get
                Return ResourceManager.GetString("ErrorPersColsAnchoPequeno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorPersColsCabeceraVacia() As String
            Get
                Return ResourceManager.GetString("ErrorPersColsCabeceraVacia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorPersColsCongelada() As String
            Get
                Return ResourceManager.GetString("ErrorPersColsCongelada", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorPersColsIdentRepetido() As String
            Get
                Return ResourceManager.GetString("ErrorPersColsIdentRepetido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorPersColsNombreRepetido() As String
            Get
                Return ResourceManager.GetString("ErrorPersColsNombreRepetido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorPersistenteSinAgente() As String
            Get
                Return ResourceManager.GetString("ErrorPersistenteSinAgente", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorPrintAnchoColumna() As String
            Get
                Return ResourceManager.GetString("ErrorPrintAnchoColumna", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorPrintNoFilas() As String
            Get
                Return ResourceManager.GetString("ErrorPrintNoFilas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorPrintNoFilasSeleccionadas() As String
            Get
                Return ResourceManager.GetString("ErrorPrintNoFilasSeleccionadas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorRejillaDetalleDuplicarMultiple() As String
            Get
                Return ResourceManager.GetString("ErrorRejillaDetalleDuplicarMultiple", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorRejillaDetalleDuplicarNinguno() As String
            Get
                Return ResourceManager.GetString("ErrorRejillaDetalleDuplicarNinguno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorRejillaDetalleEliminarMultiple() As String
            Get
                Return ResourceManager.GetString("ErrorRejillaDetalleEliminarMultiple", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorRejillaDetalleEliminarNinguno() As String
            Get
                Return ResourceManager.GetString("ErrorRejillaDetalleEliminarNinguno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorRejillaDetalleModificarNinguno() As String
            Get
                Return ResourceManager.GetString("ErrorRejillaDetalleModificarNinguno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorRejillaDetalleModificarSoloUno() As String
            Get
                Return ResourceManager.GetString("ErrorRejillaDetalleModificarSoloUno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorRejillaFiltroIncorrecto() As String
            Get
                Return ResourceManager.GetString("ErrorRejillaFiltroIncorrecto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoBaseCampoNulo() As String
            Get
                Return ResourceManager.GetString("ErrorTextoBaseCampoNulo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoBaseCaracteresNoValidos() As String
            Get
                Return ResourceManager.GetString("ErrorTextoBaseCaracteresNoValidos", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoBaseExpresionRegular() As String
            Get
                Return ResourceManager.GetString("ErrorTextoBaseExpresionRegular", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoBaseLongitudMaxima() As String
            Get
                Return ResourceManager.GetString("ErrorTextoBaseLongitudMaxima", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoBaseLongitudNoDefinida() As String
            Get
                Return ResourceManager.GetString("ErrorTextoBaseLongitudNoDefinida", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoBasePropiedadNoDefinida() As String
            Get
                Return ResourceManager.GetString("ErrorTextoBasePropiedadNoDefinida", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoBaseTipoNoDefinido() As String
            Get
                Return ResourceManager.GetString("ErrorTextoBaseTipoNoDefinido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoBaseTipoNoNumerico() As String
            Get
                Return ResourceManager.GetString("ErrorTextoBaseTipoNoNumerico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoBaseValorNoAceptadoCheckBox() As String
            Get
                Return ResourceManager.GetString("ErrorTextoBaseValorNoAceptadoCheckBox", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoFechaFormatoIncorrecto() As String
            Get
                Return ResourceManager.GetString("ErrorTextoFechaFormatoIncorrecto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoLinkBoxNombreColumna() As String
            Get
                Return ResourceManager.GetString("ErrorTextoLinkBoxNombreColumna", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoLinkBoxSinObjetoLink() As String
            Get
                Return ResourceManager.GetString("ErrorTextoLinkBoxSinObjetoLink", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoNumericoMaximoDecimales() As String
            Get
                Return ResourceManager.GetString("ErrorTextoNumericoMaximoDecimales", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoNumericoMaximoEnteros() As String
            Get
                Return ResourceManager.GetString("ErrorTextoNumericoMaximoEnteros", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ErrorTextoRadioSinSeleccion() As String
            Get
                Return ResourceManager.GetString("ErrorTextoRadioSinSeleccion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Falso() As String
            Get
                Return ResourceManager.GetString("Falso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FlechaAbajo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FlechaAbajo", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FlechaArriba() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FlechaArriba", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FlechaDerecha() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FlechaDerecha", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FlechaIzquierda() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FlechaIzquierda", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FormatoDeFechaGenerico() As String
            Get
                Return ResourceManager.GetString("FormatoDeFechaGenerico", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FuncAgrupacion() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncAgrupacion", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncBuscar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncBuscar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncCargarConfDefecto() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncCargarConfDefecto", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncCargarConfFichero() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncCargarConfFichero", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncColumnas() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncColumnas", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncConfiguracion() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncConfiguracion", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncDesagrupar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncDesagrupar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncEsconderColumnas() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncEsconderColumnas", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncFiltro() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncFiltro", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncFiltroLleno() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncFiltroLleno", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncGuardarConfDefecto() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncGuardarConfDefecto", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncGuardarConfFichero() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncGuardarConfFichero", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncImprimir() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncImprimir", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncRefrescar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncRefrescar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncRestablecerConf() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncRestablecerConf", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property FuncVerColumnas() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FuncVerColumnas", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property IconoCopiar() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("IconoCopiar", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property IconoCopiarCelda() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("IconoCopiarCelda", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property IconoCopiarColumna() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("IconoCopiarColumna", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property IconoCopiarFila() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("IconoCopiarFila", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property IconoCopiarFilas() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("IconoCopiarFilas", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property InfoArbolDirNodoRaiz() As String
            Get
                Return ResourceManager.GetString("InfoArbolDirNodoRaiz", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoArbolDirNuevaCarpeta() As String
            Get
                Return ResourceManager.GetString("InfoArbolDirNuevaCarpeta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoArbolTodas() As String
            Get
                Return ResourceManager.GetString("InfoArbolTodas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoBuscarRejillaFinal() As String
            Get
                Return ResourceManager.GetString("InfoBuscarRejillaFinal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoBuscarRejillaPrimera() As String
            Get
                Return ResourceManager.GetString("InfoBuscarRejillaPrimera", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoCargandoDatos() As String
            Get
                Return ResourceManager.GetString("InfoCargandoDatos", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoDatosCagadosTiempo() As String
            Get
                Return ResourceManager.GetString("InfoDatosCagadosTiempo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoLinkBoxConsultar() As String
            Get
                Return ResourceManager.GetString("InfoLinkBoxConsultar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoLinkBoxInsertar() As String
            Get
                Return ResourceManager.GetString("InfoLinkBoxInsertar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoLinkBoxItemPadreNoEncontrado() As String
            Get
                Return ResourceManager.GetString("InfoLinkBoxItemPadreNoEncontrado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoLinkBoxModificar() As String
            Get
                Return ResourceManager.GetString("InfoLinkBoxModificar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoMensajeAtencion() As String
            Get
                Return ResourceManager.GetString("InfoMensajeAtencion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoMensajeDetallesDer() As String
            Get
                Return ResourceManager.GetString("InfoMensajeDetallesDer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoMensajeDetallesIzq() As String
            Get
                Return ResourceManager.GetString("InfoMensajeDetallesIzq", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoMensajeError() As String
            Get
                Return ResourceManager.GetString("InfoMensajeError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoMensajeInformacion() As String
            Get
                Return ResourceManager.GetString("InfoMensajeInformacion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoMensajePregunta() As String
            Get
                Return ResourceManager.GetString("InfoMensajePregunta", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoPrintPrevisualizacionImp() As String
            Get
                Return ResourceManager.GetString("InfoPrintPrevisualizacionImp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaAgruparPor() As String
            Get
                Return ResourceManager.GetString("InfoRejillaAgruparPor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaCargarFicheroXML() As String
            Get
                Return ResourceManager.GetString("InfoRejillaCargarFicheroXML", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaDesagrupar() As String
            Get
                Return ResourceManager.GetString("InfoRejillaDesagrupar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaFilaEncontrada() As String
            Get
                Return ResourceManager.GetString("InfoRejillaFilaEncontrada", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaFilaSeleccionada() As String
            Get
                Return ResourceManager.GetString("InfoRejillaFilaSeleccionada", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaFilasEncontradas() As String
            Get
                Return ResourceManager.GetString("InfoRejillaFilasEncontradas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaFilasSeleccionadas() As String
            Get
                Return ResourceManager.GetString("InfoRejillaFilasSeleccionadas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaFiltroFicherosXML() As String
            Get
                Return ResourceManager.GetString("InfoRejillaFiltroFicherosXML", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaGuardarFicheroXML() As String
            Get
                Return ResourceManager.GetString("InfoRejillaGuardarFicheroXML", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaOcultarColumna() As String
            Get
                Return ResourceManager.GetString("InfoRejillaOcultarColumna", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaOcultarTodas() As String
            Get
                Return ResourceManager.GetString("InfoRejillaOcultarTodas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaOrdenacionSecundaria() As String
            Get
                Return ResourceManager.GetString("InfoRejillaOrdenacionSecundaria", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaPersonalizarColumnas() As String
            Get
                Return ResourceManager.GetString("InfoRejillaPersonalizarColumnas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaVerArbol() As String
            Get
                Return ResourceManager.GetString("InfoRejillaVerArbol", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaVerBarraEstado() As String
            Get
                Return ResourceManager.GetString("InfoRejillaVerBarraEstado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaVerSelectores() As String
            Get
                Return ResourceManager.GetString("InfoRejillaVerSelectores", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaVerTitulo() As String
            Get
                Return ResourceManager.GetString("InfoRejillaVerTitulo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property InfoRejillaVerTodas() As String
            Get
                Return ResourceManager.GetString("InfoRejillaVerTodas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Mayuscula() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Mayuscula", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property MensajeError() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("MensajeError", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property MensajeExclamacion() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("MensajeExclamacion", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property MensajeExclamacion16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("MensajeExclamacion16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property MensajeInformacion() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("MensajeInformacion", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property MensajePregunta() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("MensajePregunta", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ModificacionMultiple() As String
            Get
                Return ResourceManager.GetString("ModificacionMultiple", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Nulo() As String
            Get
                Return ResourceManager.GetString("Nulo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OrdenAsc() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("OrdenAsc", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property OrdenDesc() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("OrdenDesc", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property PregArbolDirEliminarCarpetas() As String
            Get
                Return ResourceManager.GetString("PregArbolDirEliminarCarpetas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PregCancelarModificacion() As String
            Get
                Return ResourceManager.GetString("PregCancelarModificacion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PregPersColsRestablecer() As String
            Get
                Return ResourceManager.GetString("PregPersColsRestablecer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PregRejillaCargarConfDefecto() As String
            Get
                Return ResourceManager.GetString("PregRejillaCargarConfDefecto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PregRejillaDetalleEliminarUno() As String
            Get
                Return ResourceManager.GetString("PregRejillaDetalleEliminarUno", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PregRejillaGuardarConfDefecto() As String
            Get
                Return ResourceManager.GetString("PregRejillaGuardarConfDefecto", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
