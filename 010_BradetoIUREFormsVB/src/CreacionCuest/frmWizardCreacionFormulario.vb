Imports Bradeto.IURE.Utiles

Namespace CreacionCuest
''' <summary>
''' Asistente de creación de un formulario nuevo. La navegación toma pnlPantallas.Controls(0) como
''' la pantalla visible: el Mostrar de cada pantalla la trae al frente.
''' </summary>
Public Class frmWizardCreacionFormulario
    Inherits frmPatronWizard

#Region " Variables privadas "

    Private _formularioCreado As Bradeto.IURE.Entidades.Formulario
    Private _listaFormularios As List(Of String)
    Private _rutaDirectorio As String

#End Region

#Region " Constructor "
    ''' <param name="listaFormularios">Nombres (en mayúsculas) de los formularios ya existentes.</param>
    ''' <param name="rutaDirectorio">Directorio de trabajo donde se creará la carpeta del formulario.</param>
    Public Sub New(ByVal listaFormularios As List(Of String), ByVal rutaDirectorio As String)
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        _listaFormularios = listaFormularios
        _rutaDirectorio = rutaDirectorio

        ' Después de InitializeComponent, cuando las pantallas y los botones ya tienen padre.
        Me.UsrIntroduccion1.Mostrar()

    End Sub
#End Region

#Region " Propiedades "

    ''' <summary>
    ''' Formulario creado; Nothing hasta que se pulsa Finalizar. Lo guarda quien abre el asistente.
    ''' </summary>
    Public ReadOnly Property FormularioCreado() As Bradeto.IURE.Entidades.Formulario
        Get
            Return Me._formularioCreado
        End Get
    End Property

#End Region

#Region " Métodos del formulario (Siguiente, Anterior, Finalizar y Ayuda) "

    Protected Overrides Sub Siguiente()

        If Me.pnlPantallas.Controls(0) Is UsrIntroduccion1 Then
            If UsrIntroduccion1.Validar Then
                UsrSeleccionTipoFormulario1.Mostrar()
            End If
        ElseIf Me.pnlPantallas.Controls(0) Is Me.UsrSeleccionTipoFormulario1 Then
            If UsrSeleccionTipoFormulario1.Validar Then
                UsrCompletarDatos1.Mostrar(_listaFormularios)
            End If
        ElseIf Me.pnlPantallas.Controls(0) Is Me.UsrCompletarDatos1 Then
            If UsrCompletarDatos1.Validar Then
                UsrConfirmacion1.Mostrar()
            End If
        End If

    End Sub

    Protected Overrides Sub Anterior()

        If Me.pnlPantallas.Controls(0) Is Me.UsrSeleccionTipoFormulario1 Then
            UsrIntroduccion1.Mostrar()
        ElseIf Me.pnlPantallas.Controls(0) Is Me.UsrCompletarDatos1 Then
            UsrSeleccionTipoFormulario1.Mostrar()
        ElseIf Me.pnlPantallas.Controls(0) Is UsrConfirmacion1 Then
            UsrCompletarDatos1.Mostrar(_listaFormularios)
        End If

    End Sub

    Protected Overrides Sub Finalizar()

        ' Si la creación falla, el asistente sigue abierto y FormularioCreado sigue a Nothing.
        Me.CreacionFormulario()

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

#End Region

    ''' <summary>
    ''' Crea el formulario con los datos del asistente, del ejercicio de los últimos metadatos del
    ''' tipo elegido, con sus claves iniciales.
    ''' </summary>
    Private Sub CreacionFormulario()

        Dim tipo As Bradeto.IURE.Dominios.TipoFormulario.enumTipoFormulario = UsrSeleccionTipoFormulario1.TipoFormulario
        Dim nuevo As New Bradeto.IURE.Entidades.Formulario(_rutaDirectorio, UsrCompletarDatos1.Nombre, tipo, UsrSeleccionTipoFormulario1.SubtipoFormulario)

        nuevo.CIF = UsrCompletarDatos1.CIF
        nuevo.Descripcion = UsrCompletarDatos1.Descripcion
        nuevo.EjercicioMetadatos = Metadatos.DameUltimoEjercicioMetadatos(Ficheros.DameRutaEnsamblado(), tipo)
        nuevo.Ejercicio = nuevo.EjercicioMetadatos

        Dim noCargadas As New List(Of Bradeto.IURE.Depuracion.Formularios.Cache.ClaveNoImportadaEnFV)
        nuevo.CargarFormulValor(True, noCargadas)
        nuevo.CalculaClavesValorInicial()

        Me._formularioCreado = nuevo

    End Sub

End Class
End Namespace
