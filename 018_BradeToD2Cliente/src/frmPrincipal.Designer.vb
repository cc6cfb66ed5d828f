<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits Galvelor.GARRATRA.Controles.Formulario.Formulario

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FormularioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NuevoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CambiarDescripciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AbrirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GuardarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CerrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ImprimirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.CambiarElTipoDelFormularioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ComprobarValidacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenerarEnvioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnviarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InfoUltimoEnvioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripAsistenteTR = New System.Windows.Forms.ToolStripMenuItem
        Me.VerGrafoTRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SeparacionMenuGrafoToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BarraDeHerramientasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BarraDeEstadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AcercarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlejarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnchuraPantallaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EdiciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GestiónDeDocumentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TemasDeAyudaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InstruccionesDeCumplimentaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.BuscarActualizaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.AcercaDeD2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Depuracion = New BradeTo.D2.Depuracion.Controles.usrDepuracion
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormularioToolStripMenuItem, Me.VerToolStripMenuItem, Me.EdiciónToolStripMenuItem, Me.AyudaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(786, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FormularioToolStripMenuItem
        '
        Me.FormularioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripMenuItem, Me.ImportarToolStripMenuItem, Me.CambiarDescripciónToolStripMenuItem, Me.AbrirToolStripMenuItem, Me.GuardarToolStripMenuItem, Me.CerrarToolStripMenuItem, Me.ToolStripMenuItem1, Me.ImprimirToolStripMenuItem, Me.ToolStripMenuItem2, Me.CambiarElTipoDelFormularioToolStripMenuItem, Me.ToolStripSeparator1, Me.ComprobarValidacionesToolStripMenuItem, Me.GenerarEnvioToolStripMenuItem, Me.EnviarToolStripMenuItem, Me.InfoUltimoEnvioToolStripMenuItem, Me.ToolStripSeparator4, Me.ToolStripAsistenteTR, Me.VerGrafoTRToolStripMenuItem, Me.SeparacionMenuGrafoToolStripMenuItem, Me.SalirToolStripMenuItem})
        Me.FormularioToolStripMenuItem.Name = "FormularioToolStripMenuItem"
        Me.FormularioToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.FormularioToolStripMenuItem.Text = "Formulario"
        '
        'NuevoToolStripMenuItem
        '
        Me.NuevoToolStripMenuItem.Name = "NuevoToolStripMenuItem"
        Me.NuevoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NuevoToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.NuevoToolStripMenuItem.Text = "Nuevo..."
        '
        'ImportarToolStripMenuItem
        '
        Me.ImportarToolStripMenuItem.Name = "ImportarToolStripMenuItem"
        Me.ImportarToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.ImportarToolStripMenuItem.Text = "Importar año anterior..."
        '
        'CambiarDescripciónToolStripMenuItem
        '
        Me.CambiarDescripciónToolStripMenuItem.Name = "CambiarDescripciónToolStripMenuItem"
        Me.CambiarDescripciónToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.CambiarDescripciónToolStripMenuItem.Text = "Cambiar descripción..."
        '
        'AbrirToolStripMenuItem
        '
        Me.AbrirToolStripMenuItem.Name = "AbrirToolStripMenuItem"
        Me.AbrirToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AbrirToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.AbrirToolStripMenuItem.Text = "Abrir..."
        '
        'GuardarToolStripMenuItem
        '
        Me.GuardarToolStripMenuItem.Name = "GuardarToolStripMenuItem"
        Me.GuardarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.GuardarToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.GuardarToolStripMenuItem.Text = "Guardar"
        '
        'CerrarToolStripMenuItem
        '
        Me.CerrarToolStripMenuItem.Name = "CerrarToolStripMenuItem"
        Me.CerrarToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.CerrarToolStripMenuItem.Text = "Cerrar"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(274, 6)
        '
        'ImprimirToolStripMenuItem
        '
        Me.ImprimirToolStripMenuItem.Name = "ImprimirToolStripMenuItem"
        Me.ImprimirToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.ImprimirToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.ImprimirToolStripMenuItem.Text = "Imprimir..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(274, 6)
        '
        'CambiarElTipoDelFormularioToolStripMenuItem
        '
        Me.CambiarElTipoDelFormularioToolStripMenuItem.Name = "CambiarElTipoDelFormularioToolStripMenuItem"
        Me.CambiarElTipoDelFormularioToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.CambiarElTipoDelFormularioToolStripMenuItem.Text = "Cambiar el tipo del formulario..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(274, 6)
        '
        'ComprobarValidacionesToolStripMenuItem
        '
        Me.ComprobarValidacionesToolStripMenuItem.Name = "ComprobarValidacionesToolStripMenuItem"
        Me.ComprobarValidacionesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.ComprobarValidacionesToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.ComprobarValidacionesToolStripMenuItem.Text = "Comprobar validaciones"
        '
        'GenerarEnvioToolStripMenuItem
        '
        Me.GenerarEnvioToolStripMenuItem.Name = "GenerarEnvioToolStripMenuItem"
        Me.GenerarEnvioToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.GenerarEnvioToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.GenerarEnvioToolStripMenuItem.Text = "Generar huella digital..."
        '
        'EnviarToolStripMenuItem
        '
        Me.EnviarToolStripMenuItem.Name = "EnviarToolStripMenuItem"
        Me.EnviarToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.EnviarToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.EnviarToolStripMenuItem.Text = "Presentación depósito digital..."
        '
        'InfoUltimoEnvioToolStripMenuItem
        '
        Me.InfoUltimoEnvioToolStripMenuItem.Name = "InfoUltimoEnvioToolStripMenuItem"
        Me.InfoUltimoEnvioToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.InfoUltimoEnvioToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.InfoUltimoEnvioToolStripMenuItem.Text = "Información último envío"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(274, 6)
        '
        'ToolStripAsistenteTR
        '
        Me.ToolStripAsistenteTR.Name = "ToolStripAsistenteTR"
        Me.ToolStripAsistenteTR.Size = New System.Drawing.Size(277, 22)
        Me.ToolStripAsistenteTR.Text = "Asistente cumplimentación ..."
        '
        'VerGrafoTRToolStripMenuItem
        '
        Me.VerGrafoTRToolStripMenuItem.Name = "VerGrafoTRToolStripMenuItem"
        Me.VerGrafoTRToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.VerGrafoTRToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.VerGrafoTRToolStripMenuItem.Text = "Ver grafo TR"
        '
        'SeparacionMenuGrafoToolStripMenuItem
        '
        Me.SeparacionMenuGrafoToolStripMenuItem.Name = "SeparacionMenuGrafoToolStripMenuItem"
        Me.SeparacionMenuGrafoToolStripMenuItem.Size = New System.Drawing.Size(274, 6)
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'VerToolStripMenuItem
        '
        Me.VerToolStripMenuItem.Checked = True
        Me.VerToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BarraDeHerramientasToolStripMenuItem, Me.BarraDeEstadoToolStripMenuItem, Me.AcercarToolStripMenuItem, Me.AlejarToolStripMenuItem, Me.AnchuraPantallaToolStripMenuItem})
        Me.VerToolStripMenuItem.Name = "VerToolStripMenuItem"
        Me.VerToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.VerToolStripMenuItem.Text = "Ver"
        '
        'BarraDeHerramientasToolStripMenuItem
        '
        Me.BarraDeHerramientasToolStripMenuItem.Checked = True
        Me.BarraDeHerramientasToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BarraDeHerramientasToolStripMenuItem.Name = "BarraDeHerramientasToolStripMenuItem"
        Me.BarraDeHerramientasToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.BarraDeHerramientasToolStripMenuItem.Text = "Barra de herramientas"
        '
        'BarraDeEstadoToolStripMenuItem
        '
        Me.BarraDeEstadoToolStripMenuItem.Checked = True
        Me.BarraDeEstadoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BarraDeEstadoToolStripMenuItem.Name = "BarraDeEstadoToolStripMenuItem"
        Me.BarraDeEstadoToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.BarraDeEstadoToolStripMenuItem.Text = "Barra de estado"
        '
        'AcercarToolStripMenuItem
        '
        Me.AcercarToolStripMenuItem.Name = "AcercarToolStripMenuItem"
        Me.AcercarToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.AcercarToolStripMenuItem.Text = "Acercar"
        '
        'AlejarToolStripMenuItem
        '
        Me.AlejarToolStripMenuItem.Name = "AlejarToolStripMenuItem"
        Me.AlejarToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.AlejarToolStripMenuItem.Text = "Alejar"
        '
        'AnchuraPantallaToolStripMenuItem
        '
        Me.AnchuraPantallaToolStripMenuItem.Name = "AnchuraPantallaToolStripMenuItem"
        Me.AnchuraPantallaToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.AnchuraPantallaToolStripMenuItem.Text = "Anchura pantalla"
        '
        'EdiciónToolStripMenuItem
        '
        Me.EdiciónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GestiónDeDocumentosToolStripMenuItem})
        Me.EdiciónToolStripMenuItem.Name = "EdiciónToolStripMenuItem"
        Me.EdiciónToolStripMenuItem.Size = New System.Drawing.Size(87, 20)
        Me.EdiciónToolStripMenuItem.Text = "Documentos"
        '
        'GestiónDeDocumentosToolStripMenuItem
        '
        Me.GestiónDeDocumentosToolStripMenuItem.Name = "GestiónDeDocumentosToolStripMenuItem"
        Me.GestiónDeDocumentosToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GestiónDeDocumentosToolStripMenuItem.Text = "Gestión de documentos"
        '
        'AyudaToolStripMenuItem
        '
        Me.AyudaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TemasDeAyudaToolStripMenuItem, Me.InstruccionesDeCumplimentaciónToolStripMenuItem, Me.ToolStripSeparator2, Me.BuscarActualizaciónToolStripMenuItem, Me.ToolStripSeparator3, Me.AcercaDeD2ToolStripMenuItem})
        Me.AyudaToolStripMenuItem.Name = "AyudaToolStripMenuItem"
        Me.AyudaToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.AyudaToolStripMenuItem.Text = "Ayuda"
        '
        'TemasDeAyudaToolStripMenuItem
        '
        Me.TemasDeAyudaToolStripMenuItem.Name = "TemasDeAyudaToolStripMenuItem"
        Me.TemasDeAyudaToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.TemasDeAyudaToolStripMenuItem.Text = "Temas de ayuda"
        '
        'InstruccionesDeCumplimentaciónToolStripMenuItem
        '
        Me.InstruccionesDeCumplimentaciónToolStripMenuItem.Name = "InstruccionesDeCumplimentaciónToolStripMenuItem"
        Me.InstruccionesDeCumplimentaciónToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.InstruccionesDeCumplimentaciónToolStripMenuItem.Text = "Instrucciones de cumplimentación"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(254, 6)
        '
        'BuscarActualizaciónToolStripMenuItem
        '
        Me.BuscarActualizaciónToolStripMenuItem.Name = "BuscarActualizaciónToolStripMenuItem"
        Me.BuscarActualizaciónToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.BuscarActualizaciónToolStripMenuItem.Text = "Actualizaciones D2"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(254, 6)
        '
        'AcercaDeD2ToolStripMenuItem
        '
        Me.AcercaDeD2ToolStripMenuItem.Name = "AcercaDeD2ToolStripMenuItem"
        Me.AcercaDeD2ToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.AcercaDeD2ToolStripMenuItem.Text = "Acerca de D2..."
        '
        'Depuracion
        '
        Me.Depuracion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Depuracion.Location = New System.Drawing.Point(0, 24)
        Me.Depuracion.MostrarDepuracion = False
        Me.Depuracion.MostrarMenuVisor = False
        Me.Depuracion.MostrarToolbarVisor = True
        Me.Depuracion.Name = "Depuracion"
        Me.Depuracion.PaginaActual = 0
        Me.Depuracion.Size = New System.Drawing.Size(786, 496)
        Me.Depuracion.TabIndex = 4
        '
        'frmPrincipal
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(786, 520)
        Me.Controls.Add(Me.Depuracion)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmPrincipal"
        Me.Text = "Depósito digital"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FormularioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbrirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuardarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerarEnvioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ComprobarValidacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparacionMenuGrafoToolStripMenuItem As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarraDeHerramientasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarraDeEstadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcercarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlejarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnchuraPantallaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EdiciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AyudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TemasDeAyudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcercaDeD2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GestiónDeDocumentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Depuracion As BradeTo.D2.Depuracion.Controles.usrDepuracion
    Friend WithEvents ImportarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambiarElTipoDelFormularioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InstruccionesDeCumplimentaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CerrarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CambiarDescripciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BuscarActualizaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EnviarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoUltimoEnvioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerGrafoTRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripAsistenteTR As System.Windows.Forms.ToolStripMenuItem

End Class
