' Runs a three-step wizard: pick a file, give the new form a name and description, then confirm.
' On finish it loads the file into a new Formulario entity. The current step is whichever step
' control sits at Controls(0), the front of the z-order; usrCompletarDatos.Mostrar calls
' BringToFront to get there. Finalizar reports load warnings or the load error. It then copies the
' keys that were not loaded into the ClavesNoImportadas dataset and, if there are any, lists them
' in FrmClavesNoCargadas. Callers read FormularioCreado and ClavesNoImportadas after the dialog
' closes.
Imports System.Collections.Generic
Imports Galvelor.GARRATRA.Controles
Imports Bradeto.IURE.Depuracion.Formularios.Cache
Imports Bradeto.IURE.Entidades
Imports Bradeto.IURE.Comunes.DataSets
Imports Bradeto.IURE.Utiles

Namespace ImportacionCuest
Public Class FrmImportarDatos

#Region "Declaraciones"

    Private _formularioCreado As Bradeto.IURE.Entidades.Formulario
    Private mClavesNoImportadas As DSTClavesNoImportadas
    Private _listaFormularios As List(Of String)
    Private _rutaDirectorio As String

#End Region

    Public Sub New(ByVal listaFormularios As List(Of String), ByVal rutaDirectorio As String)

        ' Llamada necesaria para diseñador.
        InitializeComponent()
        ' The first step has nothing before it, so the back button starts hidden;
        ' usrCompletarDatos.Mostrar makes it visible again.
        btnAnterior.Visible = False

        ' The dataset is created once per wizard and filled by VolcarClaves during Finalizar.
        mClavesNoImportadas = New DSTClavesNoImportadas
        ' Names of the existing forms, handed to the data step so it can reject a duplicate name.
        _listaFormularios = listaFormularios
        _rutaDirectorio = rutaDirectorio

    End Sub

#Region "Propiedades públicas"

    Public ReadOnly Property FormularioCreado() As Bradeto.IURE.Entidades.Formulario
        Get
            Return _formularioCreado
        End Get
    End Property

    Public ReadOnly Property ClavesNoImportadas() As DSTClavesNoImportadas
        Get
            Return mClavesNoImportadas
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Moves forward only when the current step's Validar returns True. On the confirmation step
    ''' nothing happens here, because Finalizar does the work.
    ''' </summary>
    Protected Overrides Sub Siguiente()
        If Me.Controls(0) Is Me.UsrSeleccionFichero1 Then
            If Me.UsrSeleccionFichero1.Validar() Then
                Me.UsrCompletarDatos1.Mostrar(_listaFormularios)
            End If
        ElseIf Me.Controls(0) Is Me.UsrCompletarDatos1 Then
            If Me.UsrCompletarDatos1.Validar() Then
                Me.UsrConfirmacion1.Mostrar()
            End If
        ElseIf Me.Controls(0) Is Me.UsrConfirmacion1 Then
        End If
    End Sub

    Protected Overrides Sub Anterior()
        If Me.Controls(0) Is Me.UsrSeleccionFichero1 Then
        ElseIf Me.Controls(0) Is Me.UsrCompletarDatos1 Then
            Me.UsrSeleccionFichero1.Mostrar()
        ElseIf Me.Controls(0) Is Me.UsrConfirmacion1 Then
            ' Going back to the data step passes the name list again, so its duplicate check keeps
            ' the same list.
            Me.UsrCompletarDatos1.Mostrar(_listaFormularios)
        End If
    End Sub

    Protected Overrides Sub Finalizar()
        Me._formularioCreado = New Bradeto.IURE.Entidades.Formulario
        ' CargarZIP receives the chosen file, name, description and target directory. When it
        ' returns False, only the error is shown and the wizard stays open for another attempt.
        If _formularioCreado.CargarZIP(Me.UsrSeleccionFichero1.Fichero(), Me.UsrCompletarDatos1.Nombre, Me.UsrCompletarDatos1.Descripcion, Me._rutaDirectorio, False) Then
            If _formularioCreado.ListaWarnings.Count > 0 Then
                ' Joins all warnings one per line, so two warnings appear in a single message box
                ' as "first CRLF second CRLF".
                Dim texto As String = ""
                For Each w As Warning In _formularioCreado.ListaWarnings
                    texto = texto & w.Descripcion & vbCrLf
                Next
                GestorMensajes.Mensaje.MostrarExclamacion(texto, "Atención", Me)
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
            ' The keys must be copied into the dataset before the check below, which reads its row
            ' count.
            Me.VolcarClaves(_formularioCreado.ListaClavesNoCargadas)
            If Me.ClavesNoImportadas.CLAVES_NO_IMPORTADAS.Count > 0 Then
                FrmClavesNoCargadas.MostrarClavesNoCargadas(Me.ClavesNoImportadas)
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            GestorMensajes.Mensaje.MostrarExclamacion(_formularioCreado.Error.Descripcion, "Atención", Me)
        End If
    End Sub

    ''' <summary>
    ''' Adds one row per key with its code, XBRL value and description in that order; an empty list
    ''' adds no rows.
    ''' </summary>
    Private Sub VolcarClaves(ByVal listaClaves As List(Of ClaveNoImportadaEnFV))

        Dim claves As ClaveNoImportadaEnFV
        For Each claves In listaClaves
            Me.ClavesNoImportadas.CLAVES_NO_IMPORTADAS.AddCLAVES_NO_IMPORTADASRow(claves.codigoClave, claves.valorXBRL, claves.Descripcion)
        Next
    End Sub
End Class
End Namespace
