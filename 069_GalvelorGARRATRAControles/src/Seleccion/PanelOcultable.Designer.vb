Namespace Seleccion
    Partial Public Class PanelOcultable
        Inherits System.Windows.Forms.UserControl

        'UserControl reemplaza a Dispose para limpiar la lista de componentes.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Requerido por el Diseñador de Windows Forms
        Private components As System.ComponentModel.IContainer

        Friend WithEvents pnSuperior As System.Windows.Forms.Panel
        Friend WithEvents spUnica As System.Windows.Forms.Splitter
        Friend WithEvents btCerrar As System.Windows.Forms.Button
        Friend WithEvents pnTitulo As System.Windows.Forms.Panel
        Friend WithEvents lbTitulo As System.Windows.Forms.Label
        Friend WithEvents pnInferior As System.Windows.Forms.Panel
        'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
        'Se puede modificar usando el Diseñador de Windows Forms.  
        'No lo modifique con el editor de código.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.pnInferior = New System.Windows.Forms.Panel
            Me.pnTitulo = New System.Windows.Forms.Panel
            Me.lbTitulo = New System.Windows.Forms.Label
            Me.btCerrar = New System.Windows.Forms.Button
            Me.pnSuperior = New System.Windows.Forms.Panel
            Me.spUnica = New System.Windows.Forms.Splitter
            Me.pnInferior.SuspendLayout()
            Me.pnTitulo.SuspendLayout()
            Me.SuspendLayout()
            '
            'pnInferior
            '
            Me.pnInferior.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.pnInferior.Controls.Add(Me.pnTitulo)
            Me.pnInferior.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.pnInferior.Location = New System.Drawing.Point(0, 128)
            Me.pnInferior.Name = "pnInferior"
            Me.pnInferior.Size = New System.Drawing.Size(568, 232)
            Me.pnInferior.TabIndex = 0
            '
            'pnTitulo
            '
            Me.pnTitulo.BackColor = System.Drawing.SystemColors.ActiveCaption
            Me.pnTitulo.Controls.Add(Me.lbTitulo)
            Me.pnTitulo.Controls.Add(Me.btCerrar)
            Me.pnTitulo.Dock = System.Windows.Forms.DockStyle.Top
            Me.pnTitulo.Location = New System.Drawing.Point(0, 0)
            Me.pnTitulo.Name = "pnTitulo"
            Me.pnTitulo.Size = New System.Drawing.Size(566, 16)
            Me.pnTitulo.TabIndex = 1
            '
            'lbTitulo
            '
            Me.lbTitulo.Dock = System.Windows.Forms.DockStyle.Fill
            Me.lbTitulo.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
            Me.lbTitulo.Location = New System.Drawing.Point(0, 0)
            Me.lbTitulo.Name = "lbTitulo"
            Me.lbTitulo.Size = New System.Drawing.Size(550, 16)
            Me.lbTitulo.TabIndex = 2
            Me.lbTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.lbTitulo.UseMnemonic = False
            '
            'btCerrar
            '
            Me.btCerrar.BackColor = System.Drawing.SystemColors.Control
            Me.btCerrar.Dock = System.Windows.Forms.DockStyle.Right
            Me.btCerrar.Location = New System.Drawing.Point(550, 0)
            Me.btCerrar.Name = "btCerrar"
            Me.btCerrar.Size = New System.Drawing.Size(16, 16)
            Me.btCerrar.TabIndex = 1
            Me.btCerrar.TabStop = False
            Me.btCerrar.UseVisualStyleBackColor = False
            '
            'pnSuperior
            '
            Me.pnSuperior.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.pnSuperior.Dock = System.Windows.Forms.DockStyle.Fill
            Me.pnSuperior.Location = New System.Drawing.Point(0, 0)
            Me.pnSuperior.Name = "pnSuperior"
            Me.pnSuperior.Size = New System.Drawing.Size(568, 126)
            Me.pnSuperior.TabIndex = 1
            '
            'spUnica
            '
            Me.spUnica.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.spUnica.Location = New System.Drawing.Point(0, 126)
            Me.spUnica.MinExtra = 24
            Me.spUnica.MinSize = 24
            Me.spUnica.Name = "spUnica"
            Me.spUnica.Size = New System.Drawing.Size(568, 2)
            Me.spUnica.TabIndex = 2
            Me.spUnica.TabStop = False
            '
            'PanelOcultable
            '
            Me.Controls.Add(Me.pnSuperior)
            Me.Controls.Add(Me.spUnica)
            Me.Controls.Add(Me.pnInferior)
            Me.Name = "PanelOcultable"
            Me.Size = New System.Drawing.Size(568, 360)
            Me.pnInferior.ResumeLayout(False)
            Me.pnTitulo.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
