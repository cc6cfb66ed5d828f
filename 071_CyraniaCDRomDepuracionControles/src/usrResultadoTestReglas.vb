Imports Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Depuracion.Depura
Imports Cyrania.CDRom.Comunes.Importes
Imports Cyrania.CDRom.Depuracion.Formularios.ReglasFormulas
Imports Cyrania.CDRom.Depuracion.Formularios.GestorDepuracion

''' <summary>
''' Usercontrol de la pestaña de resultado del test
''' </summary>
''' <remarks></remarks>
Friend NotInheritable Class usrResultadoTestReglas
    Inherits System.Windows.Forms.UserControl

#Region "Atributos y propiedades"

    Dim _codigoConjunto As Decimal
    Dim _textoConjunto As String
    Dim _esDeReglas As Boolean
    Dim _modificable As Boolean
    Dim _idInstCuest As Interfaz.IDInstCuest
    Dim _netTramit As Galvelor.AlviLia.NetTramitNet.NetTramitNet
    Dim _configuracion As clsConfiguracionDepuracion

    Dim _numExplicadas As Integer = 0
    Dim _numNoEvaluadas As Integer = 0
    Dim _numIncumplidas As Integer = 0

    Public Delegate Sub RefrescarResultadoTestEventHandler(ByVal source As Object, ByVal e As System.EventArgs)

    Public Event RefrescarResultadoTestEv As RefrescarResultadoTestEventHandler

    Public Sub New()
        InitializeComponent()
        InicializarControl()
    End Sub

    Public Property estaSeleccionado() As Boolean
        Get
            Return ckSeleccion.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.ckSeleccion.Checked = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece si el usercontrol se comporta como si fuera una rejilla de reglas (sin campo situ) o de relaciones (con campo situ)
    ''' </summary>
    ''' <value>Un Boolean, si el usercontrol se comporta como si fuera una rejilla de reglas (sin campo situ) o de relaciones (con campo situ)</value>
    ''' <returns>Un Boolean, si el usercontrol se comporta como si fuera una rejilla de reglas (sin campo situ) o de relaciones (con campo situ)</returns>
    ''' <remarks></remarks>
    Public Property esDeReglas() As Boolean
        Get
            Return _esDeReglas
        End Get
        Set(ByVal Value As Boolean)
            _esDeReglas = Value
            If _esDeReglas Then
                ckSeleccion.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Obtiene o establece el código del conjunto cuyas relaciones se muestran en la pestaña.
    ''' </summary>
    ''' <value>Un entero, código del conjunto</value>
    ''' <returns>Un entero, código del conjunto</returns>
    ''' <remarks></remarks>
    Public Property codigoConjunto() As Decimal
        Get
            Return _codigoConjunto
        End Get
        Set(ByVal Value As Decimal)
            _codigoConjunto = Value
        End Set
    End Property

    Public Property textoConjunto() As String
        Get
            Return _textoConjunto
        End Get
        Set(ByVal Value As String)
            _textoConjunto = Value
        End Set
    End Property

    Friend Property netTramit() As Galvelor.AlviLia.NetTramitNet.NetTramitNet
        Get
            Return _netTramit
        End Get
        Set(ByVal Value As Galvelor.AlviLia.NetTramitNet.NetTramitNet)
            _netTramit = Value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene el número de reglas explicadas
    ''' </summary>
    ''' <value></value>
    ''' <returns>Un entero, número de reglas explicadas</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NumExplicadas() As Integer
        Get
            Return _numExplicadas
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el número de reglas incumplidas
    ''' </summary>
    ''' <value></value>
    ''' <returns>Un entero, número de reglas incumplidas</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NumIncumplidas() As Integer
        Get
            Return _numIncumplidas
        End Get
    End Property

    ''' <summary>
    ''' Obtiene el número de reglas no evaluadas
    ''' </summary>
    ''' <value></value>
    ''' <returns>Un entero, número de reglas no evaluadas</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NumNoEvaluadas() As Integer
        Get
            Return _numNoEvaluadas
        End Get
    End Property

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Establece los datos iniciales en el control
    ''' </summary>
    ''' <param name="idInstCuest"></param>
    ''' <param name="modificable">Determina si uno de los las reglas de relaciones del resultado del test puede ser modificado</param>
    ''' <param name="configuracion">Información de configuración del cuestionario</param>
    ''' <remarks></remarks>
    Public Sub InicializarResultadoTest(ByVal idInstCuest As Interfaz.IDInstCuest, ByVal modificable As Boolean, ByVal configuracion As clsConfiguracionDepuracion)

        _idInstCuest = idInstCuest
        _modificable = modificable
        _configuracion = configuracion

        ckSeleccion.Visible = _configuracion.ActivacionConjuntos

    End Sub

    ''' <summary>
    ''' Actualiza las explicaciones al control
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RefrescarDatos(ByVal dsResultados As DSTResultadoTest)

        'Filtro por el código de conjunto
        Dim out As String
        out = dsResultados.GTC_TP_RESULTADO_REGRELS.ID_CONJUNTOColumn.ColumnName & " = " & _codigoConjunto.ToString
        rejillaResultado.Propiedades.FiltroFijo = out

        Utils.AgregarDominios(Me.rejillaResultado, dsResultados.GTC_TP_RESULTADO_REGRELS)

        'Añadimos la fuente de datos a la rejilla
        rejillaResultado.DataSource = dsResultados
        rejillaResultado.DataMember = dsResultados.GTC_TP_RESULTADO_REGRELS.TableName
        rejillaResultado.Propiedades.Permisos.Permiso(Galvelor.GARRATRA.Controles.Rejilla.Permisos.EnumPermisos.Busqueda) = True

        'Ocultar columnas innecesarias
        If _esDeReglas Then
            'columnas a ocultar
            rejillaResultado.EstablecerVisibilidadColumnas(False, dsResultados.GTC_TP_RESULTADO_REGRELS.SITUColumn.ColumnName)
        Else 'Esconde la columna ORDEN
            rejillaResultado.EstablecerVisibilidadColumnas(False, dsResultados.GTC_TP_RESULTADO_REGRELS.ORDENColumn.ColumnName)
        End If

        'Muestra las que se han explicado
        RecalcularReglasExplicadas()

    End Sub

    Public Sub AbrirDetalle(ByVal drFila As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow)

        If netTramit.GuardaValorCampoActivo(True) Then

            Dim rglDetalleRelaciones As New frmDetalleRegRel
            Dim resultadoDialogo As DialogResult

            rglDetalleRelaciones.NetTramitNet = _netTramit
            rglDetalleRelaciones.SoloLectura = Not _modificable
            rglDetalleRelaciones.ExplicarRelaciones = _modificable

            'No se muestran las relaciones sin datos
            rglDetalleRelaciones.CargarRegla(_idInstCuest, drFila.GTC_TP_RESULTADO_CONJUNTOSRowParent.COD_CONJUNTO, esDeReglas, drFila.COD_REGLARELACION, Nothing, _configuracion)

            rglDetalleRelaciones.ShowDialog(Me)
            resultadoDialogo = rglDetalleRelaciones.DialogResult

            rglDetalleRelaciones.Dispose()

            Me.ParentForm.Refresh()
            Me.ParentForm.Cursor = Me.ParentForm.Cursor

            If resultadoDialogo = Windows.Forms.DialogResult.OK Then
                RaiseEvent RefrescarResultadoTestEv(Me, Nothing)
            End If
        End If
    End Sub

#End Region

#Region "Métodos privados"

    Private Sub rjParcial_DoubleClick(ByVal sender As Object, ByVal e As Galvelor.GARRATRA.Controles.Rejilla.Rejilla.DobleClickEventArgs) Handles rejillaResultado.DoubleClick

        If Not (e.FilaSeleccionada Is Nothing) Then 'Clic sobre una fila y no sobre la cabecera
            If _modificable Then
                AbrirDetalle(CType(e.FilaSeleccionada, DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow))
            End If
        Else
            Galvelor.GARRATRA.Controles.GestorMensajes.Mensaje.MostrarExclamacion("Debe seleccionar una fila", Me)
        End If

    End Sub

    ''' <summary>
    ''' Inicializa el usercontrol
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InicializarControl()
    End Sub

    ''' <summary>
    ''' Calcula el número de reglas explicadas al cargar los datos a la rejilla
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RecalcularReglasExplicadas()

        _numExplicadas = 0
        _numIncumplidas = 0
        _numNoEvaluadas = 0

        For Each drRegla As DSTResultadoTest.GTC_TP_RESULTADO_REGRELSRow In DirectCast(rejillaResultado.DataSource, DSTResultadoTest).GTC_TP_RESULTADO_REGRELS.Rows

            If drRegla.ID_CONJUNTO = _codigoConjunto Then

                If Not drRegla.IsEXPLICADANull AndAlso CBool(drRegla.EXPLICADA) Then
                    _numExplicadas += 1
                End If

                If drRegla.COD_RESULTADO_TEST = Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.ResultadoTest.enumResultadoTest.NoEvaluada Then
                    _numNoEvaluadas += 1
                ElseIf drRegla.COD_RESULTADO_TEST = Cyrania.Garmenix.Gtc.Comunes.Datos.DataSetsCDRom.Dominios.ResultadoTest.enumResultadoTest.Incumplida Then
                    _numIncumplidas += 1
                End If

            End If

        Next

        Me.lbExplicadas.Text = _numExplicadas.ToString
        Me.lbIncumplidas.Text = _numIncumplidas.ToString
        Me.lbNoEvaluadas.Text = _numNoEvaluadas.ToString

    End Sub

#End Region

End Class


Class Utils

    Public Shared Sub AgregarDominios(ByVal rj As Galvelor.GARRATRA.Controles.Rejilla.Rejilla, ByVal tablaPrincipal As DataTable)

        If tablaPrincipal.DataSet IsNot Nothing Then
            For Each tablaDominio As DataTable In tablaPrincipal.DataSet.Tables
                If tablaDominio.TableName.StartsWith("GTC_T_DOMINIO_") AndAlso tablaDominio.Columns.Count = 2 Then
                    For Each relacion As DataRelation In tablaDominio.ChildRelations
                        If relacion.ChildTable Is tablaPrincipal AndAlso relacion.ChildColumns.Length = 1 Then
                            rj.AgregarDominio(relacion.ChildColumns(0).ColumnName, tablaDominio, tablaDominio.Columns(1).ColumnName, tablaDominio.Columns(0).ColumnName)
                        End If
                    Next
                End If
            Next
        End If

    End Sub

End Class

#Region "WebControlBrowser"

''' <summary>
''' Delegado que será invocado cuando se cambie de campo
''' </summary>
''' <remarks></remarks>
Public Delegate Sub CuestionarioModificado()

''' <summary>
''' Delegado utilizado para los eventos de click sobre botones
''' </summary>
''' <param name="codigoCampo"></param>
''' <param name="valor"></param>
''' <remarks></remarks>
Public Delegate Sub CampoBotonClick(ByVal codigoCampo As String, ByRef valor As String)

''' <summary>
''' Delegado suscrito al evento de antes de modificar
''' </summary>
''' <param name="campo">Nombre del campo</param>
''' <param name="valor">Valor del campo</param>
''' <param name="cancel">Instrucción sobre si la modificación tiene que quedar cancelada</param>
''' <remarks></remarks>
Public Delegate Sub CampoSuscritoAntesDeModificar(ByVal campo As String, ByVal valor As String, ByRef cancel As Boolean)

''' <summary>
''' Delegado suscrito al evento de después de modificar
''' </summary>
''' <param name="campo">Nombre del campo</param>
''' <param name="valor">Valor del campo</param>
''' <param name="cambiarDeCampo">Instrucción sobre que si el control que hizo lanzar el evento debe perder el foco</param>
''' <remarks></remarks>
Public Delegate Sub CampoSuscritoDespuesDeModificar(ByVal campo As String, ByVal valor As String, ByRef cambiarDeCampo As Boolean)

Public Delegate Sub PasoReglasCoherencia()

#End Region

#Region "Estructuras"

Public Structure stResultadoConjunto
    Public codigo As String
    Public numCumplidas As Integer
    Public numExplicadas As Integer
    Public numIncumplidas As Integer
    Public numNoEvaluadas As Integer
End Structure

#End Region
