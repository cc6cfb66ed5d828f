Namespace Rejilla
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class frmFiltros
    Inherits Formulario.Formulario

    'Descartar reemplazos del formulario para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFiltros))
        Me.txtFiltroActual = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
        Me.PanelLstColumnas = New System.Windows.Forms.Panel
        Me.lstColumnas = New System.Windows.Forms.ListBox
        Me.lblColumnas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.btnCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.btnAplicar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.PanelBotones = New System.Windows.Forms.Panel
        Me.PanelAntiguas = New System.Windows.Forms.Panel
        Me.lstFiltrosAntiguos = New System.Windows.Forms.ListBox
        Me.lblFiltrosAntiguos = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.PanelLstColumnas.SuspendLayout()
        Me.PanelBotones.SuspendLayout()
        Me.PanelAntiguas.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFiltroActual
        '
        Me.txtFiltroActual.CampoObligatorio = Galvelor.GARRATRA.Controles.TextBoxes.TextoBase.TipoCampoObligatorio.No
        resources.ApplyResources(Me.txtFiltroActual, "txtFiltroActual")
        Me.txtFiltroActual.MostrarErrorProvider = False
        Me.txtFiltroActual.Name = "txtFiltroActual"
        Me.txtFiltroActual.Tag = ""
        '
        'PanelLstColumnas
        '
        Me.PanelLstColumnas.Controls.Add(Me.lstColumnas)
        Me.PanelLstColumnas.Controls.Add(Me.lblColumnas)
        resources.ApplyResources(Me.PanelLstColumnas, "PanelLstColumnas")
        Me.PanelLstColumnas.Name = "PanelLstColumnas"
        '
        'lstColumnas
        '
        Me.lstColumnas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lstColumnas, "lstColumnas")
        Me.lstColumnas.FormattingEnabled = True
        Me.lstColumnas.Name = "lstColumnas"
        '
        'lblColumnas
        '
        Me.lblColumnas.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblColumnas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblColumnas, "lblColumnas")
        Me.lblColumnas.ForeColor = System.Drawing.Color.White
        Me.lblColumnas.Name = "lblColumnas"
        '
        'btnCancelar
        '
        Me.btnCancelar.AutoSize = True
        Me.btnCancelar.CausesValidation = False
        resources.ApplyResources(Me.btnCancelar, "btnCancelar")
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        '
        'btnAceptar
        '
        Me.btnAceptar.AutoSize = True
        resources.ApplyResources(Me.btnAceptar, "btnAceptar")
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        '
        'btnAplicar
        '
        Me.btnAplicar.AutoSize = True
        resources.ApplyResources(Me.btnAplicar, "btnAplicar")
        Me.btnAplicar.Name = "btnAplicar"
        Me.btnAplicar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aplicar
        '
        'PanelBotones
        '
        Me.PanelBotones.Controls.Add(Me.btnAplicar)
        Me.PanelBotones.Controls.Add(Me.btnAceptar)
        Me.PanelBotones.Controls.Add(Me.btnCancelar)
        resources.ApplyResources(Me.PanelBotones, "PanelBotones")
        Me.PanelBotones.Name = "PanelBotones"
        '
        'PanelAntiguas
        '
        Me.PanelAntiguas.Controls.Add(Me.lstFiltrosAntiguos)
        Me.PanelAntiguas.Controls.Add(Me.lblFiltrosAntiguos)
        resources.ApplyResources(Me.PanelAntiguas, "PanelAntiguas")
        Me.PanelAntiguas.Name = "PanelAntiguas"
        '
        'lstFiltrosAntiguos
        '
        Me.lstFiltrosAntiguos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lstFiltrosAntiguos, "lstFiltrosAntiguos")
        Me.lstFiltrosAntiguos.FormattingEnabled = True
        Me.lstFiltrosAntiguos.Name = "lstFiltrosAntiguos"
        '
        'lblFiltrosAntiguos
        '
        Me.lblFiltrosAntiguos.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblFiltrosAntiguos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblFiltrosAntiguos, "lblFiltrosAntiguos")
        Me.lblFiltrosAntiguos.ForeColor = System.Drawing.Color.White
        Me.lblFiltrosAntiguos.Name = "lblFiltrosAntiguos"
        '
        'frmFiltros
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.PanelAntiguas)
        Me.Controls.Add(Me.PanelBotones)
        Me.Controls.Add(Me.PanelLstColumnas)
        Me.Controls.Add(Me.txtFiltroActual)
        Me.Name = "frmFiltros"
        Me.PanelLstColumnas.ResumeLayout(False)
        Me.PanelBotones.ResumeLayout(False)
        Me.PanelAntiguas.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtFiltroActual As Galvelor.GARRATRA.Controles.TextBoxes.TextoCadena
    Friend WithEvents PanelLstColumnas As System.Windows.Forms.Panel
    Friend WithEvents lstColumnas As System.Windows.Forms.ListBox
    Friend WithEvents lblColumnas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents btnCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btnAplicar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents PanelBotones As System.Windows.Forms.Panel
    Friend WithEvents PanelAntiguas As System.Windows.Forms.Panel
    Friend WithEvents lstFiltrosAntiguos As System.Windows.Forms.ListBox
    Friend WithEvents lblFiltrosAntiguos As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
End Class
End Namespace
