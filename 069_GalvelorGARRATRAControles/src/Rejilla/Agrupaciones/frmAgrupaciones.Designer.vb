Namespace Rejilla.Agrupaciones
Partial Friend Class frmAgrupaciones
    Inherits Formulario.Formulario

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAgrupaciones))
        Me.listGrupo = New System.Windows.Forms.CheckedListBox
        Me.lblColumnasTabla = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.lblColumnasAgrupadas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
        Me.cmdInsertar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.ImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.cmbBorrar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.cmdMoverArriba = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.cmdMoverAbajo = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.cmdAceptar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.cmdCancelar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.listTabla = New System.Windows.Forms.ListBox
        Me.ChkExpandir = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.tlTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAsc = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.chkDesc = New Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
        Me.GrupoLeyenda = New System.Windows.Forms.GroupBox
        Me.PanelIzquierda = New System.Windows.Forms.Panel
        Me.grpTipoAgrupacion = New System.Windows.Forms.GroupBox
        Me.txtTipoAgrupacion = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
        Me.txtVerArbol = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.txtVerSelectores = New Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
        Me.PanelCentral = New System.Windows.Forms.Panel
        Me.PanelBotonesDerecha = New System.Windows.Forms.Panel
        Me.PanelDerecha = New System.Windows.Forms.Panel
        Me.PanelBotones = New System.Windows.Forms.Panel
        Me.split = New System.Windows.Forms.Splitter
        Me.GrupoLeyenda.SuspendLayout()
        Me.PanelIzquierda.SuspendLayout()
        Me.grpTipoAgrupacion.SuspendLayout()
        Me.PanelCentral.SuspendLayout()
        Me.PanelBotonesDerecha.SuspendLayout()
        Me.PanelDerecha.SuspendLayout()
        Me.PanelBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'listGrupo
        '
        Me.listGrupo.AllowDrop = True
        Me.listGrupo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.listGrupo.CheckOnClick = True
        resources.ApplyResources(Me.listGrupo, "listGrupo")
        Me.listGrupo.Name = "listGrupo"
        Me.tlTip.SetToolTip(Me.listGrupo, resources.GetString("listGrupo.ToolTip"))
        '
        'lblColumnasTabla
        '
        Me.lblColumnasTabla.AplicarGradiente = True
        Me.lblColumnasTabla.BackColor = System.Drawing.SystemColors.Desktop
        resources.ApplyResources(Me.lblColumnasTabla, "lblColumnasTabla")
        Me.lblColumnasTabla.ForeColor = System.Drawing.Color.White
        Me.lblColumnasTabla.Name = "lblColumnasTabla"
        Me.tlTip.SetToolTip(Me.lblColumnasTabla, resources.GetString("lblColumnasTabla.ToolTip"))
        '
        'lblColumnasAgrupadas
        '
        Me.lblColumnasAgrupadas.AplicarGradiente = True
        Me.lblColumnasAgrupadas.BackColor = System.Drawing.SystemColors.Desktop
        resources.ApplyResources(Me.lblColumnasAgrupadas, "lblColumnasAgrupadas")
        Me.lblColumnasAgrupadas.ForeColor = System.Drawing.Color.White
        Me.lblColumnasAgrupadas.Name = "lblColumnasAgrupadas"
        Me.tlTip.SetToolTip(Me.lblColumnasAgrupadas, resources.GetString("lblColumnasAgrupadas.ToolTip"))
        '
        'cmdInsertar
        '
        Me.cmdInsertar.ImageIndex = 3
        Me.cmdInsertar.ImageList = Me.ImgList
        resources.ApplyResources(Me.cmdInsertar, "cmdInsertar")
        Me.cmdInsertar.Name = "cmdInsertar"
        Me.tlTip.SetToolTip(Me.cmdInsertar, resources.GetString("cmdInsertar.ToolTip"))
        '
        'ImgList
        '
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList.Images.SetKeyName(0, "")
        Me.ImgList.Images.SetKeyName(1, "")
        Me.ImgList.Images.SetKeyName(2, "")
        Me.ImgList.Images.SetKeyName(3, "")
        '
        'cmbBorrar
        '
        Me.cmbBorrar.ImageIndex = 2
        Me.cmbBorrar.ImageList = Me.ImgList
        resources.ApplyResources(Me.cmbBorrar, "cmbBorrar")
        Me.cmbBorrar.Name = "cmbBorrar"
        Me.tlTip.SetToolTip(Me.cmbBorrar, resources.GetString("cmbBorrar.ToolTip"))
        '
        'cmdMoverArriba
        '
        Me.cmdMoverArriba.ImageList = Me.ImgList
        resources.ApplyResources(Me.cmdMoverArriba, "cmdMoverArriba")
        Me.cmdMoverArriba.Name = "cmdMoverArriba"
        Me.tlTip.SetToolTip(Me.cmdMoverArriba, resources.GetString("cmdMoverArriba.ToolTip"))
        '
        'cmdMoverAbajo
        '
        Me.cmdMoverAbajo.ImageIndex = 1
        Me.cmdMoverAbajo.ImageList = Me.ImgList
        resources.ApplyResources(Me.cmdMoverAbajo, "cmdMoverAbajo")
        Me.cmdMoverAbajo.Name = "cmdMoverAbajo"
        Me.tlTip.SetToolTip(Me.cmdMoverAbajo, resources.GetString("cmdMoverAbajo.ToolTip"))
        '
        'cmdAceptar
        '
        Me.cmdAceptar.AutoSize = True
        resources.ApplyResources(Me.cmdAceptar, "cmdAceptar")
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Aceptar
        Me.tlTip.SetToolTip(Me.cmdAceptar, resources.GetString("cmdAceptar.ToolTip"))
        '
        'cmdCancelar
        '
        Me.cmdCancelar.AutoSize = True
        Me.cmdCancelar.CausesValidation = False
        resources.ApplyResources(Me.cmdCancelar, "cmdCancelar")
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.TipoBoton = Galvelor.GARRATRA.Controles.Botones.Boton.TipologiaBoton.Cancelar
        Me.tlTip.SetToolTip(Me.cmdCancelar, resources.GetString("cmdCancelar.ToolTip"))
        '
        'listTabla
        '
        Me.listTabla.AllowDrop = True
        Me.listTabla.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.listTabla, "listTabla")
        Me.listTabla.Name = "listTabla"
        Me.listTabla.Sorted = True
        Me.tlTip.SetToolTip(Me.listTabla, resources.GetString("listTabla.ToolTip"))
        '
        'ChkExpandir
        '
        Me.ChkExpandir.Checked = System.Windows.Forms.CheckState.Unchecked
        resources.ApplyResources(Me.ChkExpandir, "ChkExpandir")
        Me.ChkExpandir.MostrarMarcaObligatorio = False
        Me.ChkExpandir.Name = "ChkExpandir"
        Me.ChkExpandir.Tag = ""
        Me.tlTip.SetToolTip(Me.ChkExpandir, resources.GetString("ChkExpandir.ToolTip"))
        '
        'chkAsc
        '
        Me.chkAsc.Checked = System.Windows.Forms.CheckState.Unchecked
        resources.ApplyResources(Me.chkAsc, "chkAsc")
        Me.chkAsc.FlatStyle = True
        Me.chkAsc.MostrarMarcaObligatorio = False
        Me.chkAsc.Name = "chkAsc"
        Me.chkAsc.ReadOnly = True
        Me.chkAsc.TabStop = False
        Me.chkAsc.Tag = ""
        Me.tlTip.SetToolTip(Me.chkAsc, resources.GetString("chkAsc.ToolTip"))
        '
        'chkDesc
        '
        Me.chkDesc.Checked = System.Windows.Forms.CheckState.Checked
        resources.ApplyResources(Me.chkDesc, "chkDesc")
        Me.chkDesc.FlatStyle = True
        Me.chkDesc.MostrarMarcaObligatorio = False
        Me.chkDesc.Name = "chkDesc"
        Me.chkDesc.ReadOnly = True
        Me.chkDesc.TabStop = False
        Me.chkDesc.Tag = ""
        Me.tlTip.SetToolTip(Me.chkDesc, resources.GetString("chkDesc.ToolTip"))
        '
        'GrupoLeyenda
        '
        Me.GrupoLeyenda.Controls.Add(Me.chkDesc)
        Me.GrupoLeyenda.Controls.Add(Me.chkAsc)
        resources.ApplyResources(Me.GrupoLeyenda, "GrupoLeyenda")
        Me.GrupoLeyenda.Name = "GrupoLeyenda"
        Me.GrupoLeyenda.TabStop = False
        '
        'PanelIzquierda
        '
        Me.PanelIzquierda.Controls.Add(Me.listTabla)
        Me.PanelIzquierda.Controls.Add(Me.grpTipoAgrupacion)
        Me.PanelIzquierda.Controls.Add(Me.lblColumnasTabla)
        Me.PanelIzquierda.Controls.Add(Me.PanelCentral)
        resources.ApplyResources(Me.PanelIzquierda, "PanelIzquierda")
        Me.PanelIzquierda.Name = "PanelIzquierda"
        '
        'grpTipoAgrupacion
        '
        Me.grpTipoAgrupacion.Controls.Add(Me.txtTipoAgrupacion)
        resources.ApplyResources(Me.grpTipoAgrupacion, "grpTipoAgrupacion")
        Me.grpTipoAgrupacion.Name = "grpTipoAgrupacion"
        Me.grpTipoAgrupacion.TabStop = False
        '
        'txtTipoAgrupacion
        '
        Me.txtTipoAgrupacion.AlturaRadioButton = 28
        Me.txtTipoAgrupacion.CheckedNegrita = False
        resources.ApplyResources(Me.txtTipoAgrupacion, "txtTipoAgrupacion")
        Me.txtTipoAgrupacion.Items.Add(Me.txtVerArbol)
        Me.txtTipoAgrupacion.Items.Add(Me.txtVerSelectores)
        Me.txtTipoAgrupacion.Name = "txtTipoAgrupacion"
        '
        'txtVerArbol
        '
        resources.ApplyResources(Me.txtVerArbol, "txtVerArbol")
        Me.txtVerArbol.Valor = "0"
        '
        'txtVerSelectores
        '
        resources.ApplyResources(Me.txtVerSelectores, "txtVerSelectores")
        Me.txtVerSelectores.Valor = "1"
        '
        'PanelCentral
        '
        Me.PanelCentral.Controls.Add(Me.cmbBorrar)
        Me.PanelCentral.Controls.Add(Me.cmdInsertar)
        resources.ApplyResources(Me.PanelCentral, "PanelCentral")
        Me.PanelCentral.Name = "PanelCentral"
        '
        'PanelBotonesDerecha
        '
        Me.PanelBotonesDerecha.Controls.Add(Me.cmdMoverAbajo)
        Me.PanelBotonesDerecha.Controls.Add(Me.cmdMoverArriba)
        resources.ApplyResources(Me.PanelBotonesDerecha, "PanelBotonesDerecha")
        Me.PanelBotonesDerecha.Name = "PanelBotonesDerecha"
        '
        'PanelDerecha
        '
        Me.PanelDerecha.Controls.Add(Me.listGrupo)
        Me.PanelDerecha.Controls.Add(Me.GrupoLeyenda)
        Me.PanelDerecha.Controls.Add(Me.lblColumnasAgrupadas)
        Me.PanelDerecha.Controls.Add(Me.PanelBotonesDerecha)
        resources.ApplyResources(Me.PanelDerecha, "PanelDerecha")
        Me.PanelDerecha.Name = "PanelDerecha"
        '
        'PanelBotones
        '
        Me.PanelBotones.Controls.Add(Me.ChkExpandir)
        Me.PanelBotones.Controls.Add(Me.cmdAceptar)
        Me.PanelBotones.Controls.Add(Me.cmdCancelar)
        resources.ApplyResources(Me.PanelBotones, "PanelBotones")
        Me.PanelBotones.Name = "PanelBotones"
        '
        'split
        '
        resources.ApplyResources(Me.split, "split")
        Me.split.Name = "split"
        Me.split.TabStop = False
        '
        'frmAgrupaciones
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.PanelDerecha)
        Me.Controls.Add(Me.split)
        Me.Controls.Add(Me.PanelIzquierda)
        Me.Controls.Add(Me.PanelBotones)
        Me.DeshabilitarCruz = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAgrupaciones"
        Me.GrupoLeyenda.ResumeLayout(False)
        Me.PanelIzquierda.ResumeLayout(False)
        Me.grpTipoAgrupacion.ResumeLayout(False)
        Me.PanelCentral.ResumeLayout(False)
        Me.PanelBotonesDerecha.ResumeLayout(False)
        Me.PanelDerecha.ResumeLayout(False)
        Me.PanelBotones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents grpTipoAgrupacion As System.Windows.Forms.GroupBox
    Friend WithEvents txtTipoAgrupacion As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtons
    Friend WithEvents txtVerArbol As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Friend WithEvents txtVerSelectores As Galvelor.GARRATRA.Controles.TextBoxes.TextoRadioButtonItem
    Private WithEvents lblColumnasTabla As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Private WithEvents lblColumnasAgrupadas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Private WithEvents split As System.Windows.Forms.Splitter
    Private WithEvents cmdInsertar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents cmbBorrar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents cmdMoverArriba As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents cmdMoverAbajo As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents cmdAceptar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents cmdCancelar As Galvelor.GARRATRA.Controles.Botones.Boton
    Private WithEvents listGrupo As System.Windows.Forms.CheckedListBox
    Private WithEvents listTabla As System.Windows.Forms.ListBox
    Private WithEvents ChkExpandir As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Private WithEvents ImgList As System.Windows.Forms.ImageList
    Private WithEvents tlTip As System.Windows.Forms.ToolTip
    Private WithEvents chkAsc As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Private WithEvents chkDesc As Galvelor.GARRATRA.Controles.TextBoxes.TextoCheckBox
    Private WithEvents GrupoLeyenda As System.Windows.Forms.GroupBox
    Private WithEvents PanelIzquierda As System.Windows.Forms.Panel
    Private WithEvents PanelCentral As System.Windows.Forms.Panel
    Private WithEvents PanelBotonesDerecha As System.Windows.Forms.Panel
    Private WithEvents PanelDerecha As System.Windows.Forms.Panel
    Private WithEvents PanelBotones As System.Windows.Forms.Panel
End Class
End Namespace
