' Names the icons used by the controls. The first block takes consecutive values from 0
' (BotonAbrir) to 41 (Telematica), and the second block only adds further names for values that
' already exist.
Imports Galvelor.GARRATRA.Controles.Persistencia

Public Enum Iconos
	BotonAbrir
	BotonAceptar
	BotonAplicar
	BotonAyuda
	BotonBuscar
	BotonCancelar
	BotonCerrar
	BotonConsultar
	BotonDuplicar
	BotonEliminar
	BotonGuardar
	BotonImportar
	BotonInsertar
	BotonModificar
	BotonRestablecer
	Checked
	FlechaAbajo
	FlechaArriba
	FlechaDerecha
	FlechaIzquierda
	FuncAgrupacion
	FuncBuscar
	FuncCargarConfDefecto
	FuncColumnas
	FuncEsconderColumnas
	FuncGuardarConfDefecto
	FuncImprimir
	FuncRefrescar
	FuncVerColumnas
	IconoCopiar
	IconoCopiarCelda
	IconoCopiarFila
	MensajeError
	MensajeExclamacion
	MensajeInformacion
	MensajePregunta
	OrdenAsc
	OrdenDesc
	EnviarMail
	PresentacionTelematica
	ReportePDF
	Telematica
	' Otros nombres de los iconos de arriba (DameIcono busca el recurso por el nombre).
	Abrir = BotonAbrir
	''' <summary>
	''' Several names can share one value: Atras and boton_arrow_left both equal FlechaIzquierda,
	''' which is 19.
	''' </summary>
	Atras = FlechaIzquierda
	boton_arrow_left = FlechaIzquierda
	Siguiente = FlechaDerecha
	boton_arrow_right = FlechaDerecha
	Cerrar = BotonCerrar
	Guardar = BotonGuardar
	Imprimir = FuncImprimir
	Nuevo = BotonInsertar
	Informacion = MensajeInformacion
	ObservacionClaro16 = MensajeInformacion
	''' <summary>
	''' New icons belong before this block, because an unassigned member after Question would take
	''' 36 and collide with OrdenAsc.
	''' </summary>
	Question = MensajePregunta
End Enum
