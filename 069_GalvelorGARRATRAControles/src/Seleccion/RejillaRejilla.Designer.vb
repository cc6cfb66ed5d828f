Namespace Seleccion
Partial Class RejillaRejilla
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnSuperior As System.Windows.Forms.Panel
    Friend WithEvents spUnica As System.Windows.Forms.Splitter
    Friend WithEvents pnInferior As System.Windows.Forms.Panel
    Friend WithEvents pnSeleccionar As System.Windows.Forms.Panel
    Friend WithEvents pnQuitar As System.Windows.Forms.Panel
    Friend WithEvents btQuitar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents btSeleccionar As Galvelor.GARRATRA.Controles.Botones.Boton
    Friend WithEvents reSuperior As Galvelor.GARRATRA.Controles.Rejilla.Rejilla
    Friend WithEvents reInferior As Galvelor.GARRATRA.Controles.Rejilla.Rejilla

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RejillaRejilla))
        Me.pnSuperior = New System.Windows.Forms.Panel
        Me.reSuperior = New Galvelor.GARRATRA.Controles.Rejilla.Rejilla
        Me.pnSeleccionar = New System.Windows.Forms.Panel
        Me.btSeleccionar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.spUnica = New System.Windows.Forms.Splitter
        Me.pnInferior = New System.Windows.Forms.Panel
        Me.reInferior = New Galvelor.GARRATRA.Controles.Rejilla.Rejilla
        Me.pnQuitar = New System.Windows.Forms.Panel
        Me.btQuitar = New Galvelor.GARRATRA.Controles.Botones.Boton
        Me.pnSuperior.SuspendLayout()
        Me.pnSeleccionar.SuspendLayout()
        Me.pnInferior.SuspendLayout()
        Me.pnQuitar.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnSuperior
        '
        Me.pnSuperior.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnSuperior.Controls.Add(Me.reSuperior)
        Me.pnSuperior.Controls.Add(Me.pnSeleccionar)
        resources.ApplyResources(Me.pnSuperior, "pnSuperior")
        Me.pnSuperior.Name = "pnSuperior"
        '
        'reSuperior
        '
        Me.reSuperior.AllowDrop = True
        resources.ApplyResources(Me.reSuperior, "reSuperior")
        Me.reSuperior.Name = "reSuperior"
        Me.reSuperior.Propiedades.FormatoFechas = resources.GetString("resource.FormatoFechas")
        Me.reSuperior.Propiedades.FuenteTextoTitulo = CType(resources.GetObject("resource.FuenteTextoTitulo"), System.Drawing.Font)
        Me.reSuperior.Propiedades.PermitirArrastrarFila = True
        Me.reSuperior.Propiedades.TituloVisible = False
        Me.reSuperior.Propiedades.VisibleBarraEstado = False
        '
        'pnSeleccionar
        '
        Me.pnSeleccionar.Controls.Add(Me.btSeleccionar)
        resources.ApplyResources(Me.pnSeleccionar, "pnSeleccionar")
        Me.pnSeleccionar.Name = "pnSeleccionar"
        '
        'btSeleccionar
        '
        Me.btSeleccionar.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.btSeleccionar, "btSeleccionar")
        Me.btSeleccionar.Name = "btSeleccionar"
        '
        'spUnica
        '
        resources.ApplyResources(Me.spUnica, "spUnica")
        Me.spUnica.Name = "spUnica"
        Me.spUnica.TabStop = False
        '
        'pnInferior
        '
        Me.pnInferior.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnInferior.Controls.Add(Me.reInferior)
        Me.pnInferior.Controls.Add(Me.pnQuitar)
        resources.ApplyResources(Me.pnInferior, "pnInferior")
        Me.pnInferior.Name = "pnInferior"
        '
        'reInferior
        '
        Me.reInferior.AllowDrop = True
        resources.ApplyResources(Me.reInferior, "reInferior")
        Me.reInferior.Name = "reInferior"
        Me.reInferior.Propiedades.FormatoFechas = resources.GetString("resource.FormatoFechas1")
        Me.reInferior.Propiedades.FuenteTextoTitulo = CType(resources.GetObject("resource.FuenteTextoTitulo1"), System.Drawing.Font)
        Me.reInferior.Propiedades.PermitirArrastrarFila = True
        Me.reInferior.Propiedades.TituloVisible = False
        Me.reInferior.Propiedades.VisibleBarraEstado = False
        '
        'pnQuitar
        '
        Me.pnQuitar.Controls.Add(Me.btQuitar)
        resources.ApplyResources(Me.pnQuitar, "pnQuitar")
        Me.pnQuitar.Name = "pnQuitar"
        '
        'btQuitar
        '
        Me.btQuitar.Alineacion = System.Drawing.ContentAlignment.MiddleCenter
        resources.ApplyResources(Me.btQuitar, "btQuitar")
        Me.btQuitar.Name = "btQuitar"
        '
        'RejillaRejilla
        '
        Me.Controls.Add(Me.pnSuperior)
        Me.Controls.Add(Me.spUnica)
        Me.Controls.Add(Me.pnInferior)
        Me.Name = "RejillaRejilla"
        resources.ApplyResources(Me, "$this")
        Me.pnSuperior.ResumeLayout(False)
        Me.pnSeleccionar.ResumeLayout(False)
        Me.pnInferior.ResumeLayout(False)
        Me.pnQuitar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
