' Runs a wizard that steps through five screens (introduction, deposit type, memory confirmation,
' data entry, confirmation) and then creates a new Deposito. Each screen's Mostrar sets the form's
' buttons and calls BringToFront, which puts that screen at index 0 of pnlPantallas.Controls.
' Siguiente and Anterior check that index to tell which screen is current. On finishing, the
' deposit is built from the values on the type and data screens, its keys are computed, it is
' inserted and it is exposed through DepositoCreado.
Imports BradeTo.D2.Depuracion.Formularios.Cache
Imports BradeTo.D2.Utiles
Namespace CreacionCuest
Public Class frmWizardCreacionDeposito
    Inherits frmPatronWizard

#Region " Variables privadas "

    ''' <summary>
    ''' Remains Nothing until CreacionD2 finishes inserting the deposit.
    ''' </summary>
    Private _depositoCreado As Deposito

#End Region

#Region " Constructor "
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        ' Makes the introduction screen the first one at Controls(0), so navigation starts from
        ' it.
        Me.UsrIntroduccion1.Mostrar()

    End Sub
#End Region

#Region " Propiedades "

    ''' <summary>
    ''' Depósito creado
    ''' </summary>
    Public ReadOnly Property DepositoCreado() As Deposito
        Get
            Return Me._depositoCreado
        End Get
    End Property

#End Region

#Region " Métodos del formulario (Siguiente, Anterior, Finalizar y Ayuda) "

    ''' <summary>
    ''' Only the memory confirmation screen advances without calling Validar. The last screen throws
    ''' because its Mostrar hides btnSiguiente.
    ''' </summary>
    Protected Overrides Sub Siguiente()

        ''Mostrar el siguiente usuario control y 
        ''ocultar el actual
        If Me.pnlPantallas.Controls(0) Is UsrIntroduccion1 Then
            If UsrIntroduccion1.Validar Then
                UsrSeleccionTipoDeposito1.Mostrar()
            End If
        ElseIf Me.pnlPantallas.Controls(0) Is Me.UsrSeleccionTipoDeposito1 Then
            If UsrSeleccionTipoDeposito1.Validar Then
                usrConfirmacionMemoria1.Mostrar()
            End If
        ElseIf Me.pnlPantallas.Controls(0) Is usrConfirmacionMemoria1 Then
            UsrCompletarDatos1.Mostrar()
        ElseIf Me.pnlPantallas.Controls(0) Is Me.UsrCompletarDatos1 Then
            If UsrCompletarDatos1.Validar Then
                UsrConfirmacion1.Mostrar()
            End If
        ElseIf Me.pnlPantallas.Controls(0) Is UsrConfirmacion1 Then
            Throw New System.Exception("Caso imposible")
        End If

    End Sub

    ''' <summary>
    ''' The introduction screen throws because its Mostrar disables btnAnterior.
    ''' </summary>
    Protected Overrides Sub Anterior()

        ''Mostrar el anterior usuario control y 
        ''ocultar el actual
        If Me.pnlPantallas.Controls(0) Is UsrIntroduccion1 Then
            Throw New Exception("Caso imposible")
        ElseIf Me.pnlPantallas.Controls(0) Is Me.UsrSeleccionTipoDeposito1 Then
            UsrIntroduccion1.Mostrar()
        ElseIf Me.pnlPantallas.Controls(0) Is Me.usrConfirmacionMemoria1 Then
            UsrSeleccionTipoDeposito1.Mostrar()
        ElseIf Me.pnlPantallas.Controls(0) Is Me.UsrCompletarDatos1 Then
            usrConfirmacionMemoria1.Mostrar()
        ElseIf Me.pnlPantallas.Controls(0) Is UsrConfirmacion1 Then
            UsrCompletarDatos1.Mostrar()
        End If

    End Sub


    Protected Overrides Sub Finalizar()

        ' The deposit is created before DialogResult is set. If CreacionD2 throws, the form is not
        ' closed with OK.
        Me.CreacionD2()

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Protected Overrides Sub Ayuda()

        ' Help opens only on the type selection screen. The file path is built by inserting
        ' EjercicioAplicacion after "Metadatos".
        If Not Me.pnlPantallas.Controls(0) Is UsrIntroduccion1 Then
            If Me.pnlPantallas.Controls(0) Is Me.UsrSeleccionTipoDeposito1 Then
                System.Windows.Forms.Help.ShowHelp(Me, ".\Metadatos" & Constantes.EjercicioAplicacion & "\D2.chm")
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Inserta el nuevo depósito
    ''' </summary>
    Private Sub CreacionD2()

        Dim newDeposito As New Deposito

        newDeposito.Nombre = UsrCompletarDatos1.Nombre
        newDeposito.CIF = UsrCompletarDatos1.CIF
        ' CType throws if the text is not a whole number.
        newDeposito.EjercicioDeposito = CType(UsrCompletarDatos1.txtEjercicio.Text, Integer)
        newDeposito.EjercicioMetadatos = Constantes.EjercicioAplicacion
        newDeposito.Descripcion = UsrCompletarDatos1.Descripcion
        newDeposito.SubTipo = Me.UsrSeleccionTipoDeposito1.TipoCuestionario
        newDeposito.MemoriaNormalizada = Me.UsrSeleccionTipoDeposito1.MemoriaNormalizada

        ' These calculations run after every header field is set and before the insert, so the
        ' stored deposit carries the computed keys.
        newDeposito.CargarFormulValor(True, Nothing)

        newDeposito.CalculaClavesDependientesCabecera()

        newDeposito.CalculaClavesCabeceraFechas()

        newDeposito.CalculaClavesMemoria()

        newDeposito.CalculaClavesValorInicial()

        ' If the insert throws, _depositoCreado is not assigned.
        Call GestorDepositos.InsertaDeposito(newDeposito)

        '' devolver la variable privada con la que crear el tab de depósito
        '' al pulsar finalizar se traspasa este objeto al cliente y ahí se añade el tap
        '' y se crea todo lo necesario
        Me._depositoCreado = newDeposito

    End Sub


End Class
End Namespace
