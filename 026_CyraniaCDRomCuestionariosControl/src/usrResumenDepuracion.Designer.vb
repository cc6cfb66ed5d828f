<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrResumenDepuracion
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tablaResumen = New System.Windows.Forms.TableLayoutPanel()
        Me.lblBasicasCumplidas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblColumnaCumplidas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblFilaBasicas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblColumnaExplicadas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblColumnaIncumplidas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblFilaComplementarias = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblBasicasExplicadas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblBasicasIncumplidas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblComplementariasCumplidas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblComplementariasExplicadas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblComplementariasIncumplidas = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.lblInformacion = New Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta()
        Me.tablaResumen.SuspendLayout()
        Me.SuspendLayout()
        '
        'tablaResumen
        '
        Me.tablaResumen.BackColor = System.Drawing.Color.White
        Me.tablaResumen.ColumnCount = 5
        Me.tablaResumen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tablaResumen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tablaResumen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tablaResumen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tablaResumen.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tablaResumen.Controls.Add(Me.lblBasicasCumplidas, 2, 1)
        Me.tablaResumen.Controls.Add(Me.lblColumnaCumplidas, 2, 0)
        Me.tablaResumen.Controls.Add(Me.lblFilaBasicas, 0, 1)
        Me.tablaResumen.Controls.Add(Me.lblColumnaExplicadas, 3, 0)
        Me.tablaResumen.Controls.Add(Me.lblColumnaIncumplidas, 4, 0)
        Me.tablaResumen.Controls.Add(Me.lblFilaComplementarias, 0, 2)
        Me.tablaResumen.Controls.Add(Me.lblBasicasExplicadas, 3, 1)
        Me.tablaResumen.Controls.Add(Me.lblBasicasIncumplidas, 4, 1)
        Me.tablaResumen.Controls.Add(Me.lblComplementariasCumplidas, 2, 2)
        Me.tablaResumen.Controls.Add(Me.lblComplementariasExplicadas, 3, 2)
        Me.tablaResumen.Controls.Add(Me.lblComplementariasIncumplidas, 4, 2)
        Me.tablaResumen.Location = New System.Drawing.Point(10, 59)
        Me.tablaResumen.Name = "tablaResumen"
        Me.tablaResumen.RowCount = 3
        Me.tablaResumen.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tablaResumen.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tablaResumen.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tablaResumen.Size = New System.Drawing.Size(377, 83)
        Me.tablaResumen.TabIndex = 1
        '
        'lblBasicasCumplidas
        '
        Me.lblBasicasCumplidas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBasicasCumplidas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBasicasCumplidas.ForeColor = System.Drawing.Color.Blue
        Me.lblBasicasCumplidas.Location = New System.Drawing.Point(125, 23)
        Me.lblBasicasCumplidas.Name = "lblBasicasCumplidas"
        Me.lblBasicasCumplidas.Size = New System.Drawing.Size(74, 23)
        Me.lblBasicasCumplidas.TabIndex = 2
        Me.lblBasicasCumplidas.Text = "lblBasicasCumplidas"
        Me.lblBasicasCumplidas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblColumnaCumplidas
        '
        Me.lblColumnaCumplidas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblColumnaCumplidas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColumnaCumplidas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnaCumplidas.Location = New System.Drawing.Point(125, 0)
        Me.lblColumnaCumplidas.Name = "lblColumnaCumplidas"
        Me.lblColumnaCumplidas.Size = New System.Drawing.Size(74, 23)
        Me.lblColumnaCumplidas.TabIndex = 0
        Me.lblColumnaCumplidas.Text = "Cumplidas"
        Me.lblColumnaCumplidas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFilaBasicas
        '
        Me.lblFilaBasicas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFilaBasicas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFilaBasicas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilaBasicas.Location = New System.Drawing.Point(3, 23)
        Me.lblFilaBasicas.Name = "lblFilaBasicas"
        Me.lblFilaBasicas.Size = New System.Drawing.Size(116, 23)
        Me.lblFilaBasicas.TabIndex = 2
        Me.lblFilaBasicas.Text = "Básicas"
        Me.lblFilaBasicas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblColumnaExplicadas
        '
        Me.lblColumnaExplicadas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblColumnaExplicadas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColumnaExplicadas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnaExplicadas.Location = New System.Drawing.Point(205, 0)
        Me.lblColumnaExplicadas.Name = "lblColumnaExplicadas"
        Me.lblColumnaExplicadas.Size = New System.Drawing.Size(74, 23)
        Me.lblColumnaExplicadas.TabIndex = 4
        Me.lblColumnaExplicadas.Text = "Explicadas"
        Me.lblColumnaExplicadas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblColumnaIncumplidas
        '
        Me.lblColumnaIncumplidas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblColumnaIncumplidas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblColumnaIncumplidas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnaIncumplidas.Location = New System.Drawing.Point(285, 0)
        Me.lblColumnaIncumplidas.Name = "lblColumnaIncumplidas"
        Me.lblColumnaIncumplidas.Size = New System.Drawing.Size(89, 23)
        Me.lblColumnaIncumplidas.TabIndex = 5
        Me.lblColumnaIncumplidas.Text = "Incumplidas"
        Me.lblColumnaIncumplidas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblFilaComplementarias
        '
        Me.lblFilaComplementarias.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFilaComplementarias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFilaComplementarias.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilaComplementarias.Location = New System.Drawing.Point(3, 46)
        Me.lblFilaComplementarias.Name = "lblFilaComplementarias"
        Me.lblFilaComplementarias.Size = New System.Drawing.Size(116, 37)
        Me.lblFilaComplementarias.TabIndex = 3
        Me.lblFilaComplementarias.Text = "Complementarias"
        Me.lblFilaComplementarias.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBasicasExplicadas
        '
        Me.lblBasicasExplicadas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBasicasExplicadas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBasicasExplicadas.ForeColor = System.Drawing.Color.Blue
        Me.lblBasicasExplicadas.Location = New System.Drawing.Point(205, 23)
        Me.lblBasicasExplicadas.Name = "lblBasicasExplicadas"
        Me.lblBasicasExplicadas.Size = New System.Drawing.Size(74, 23)
        Me.lblBasicasExplicadas.TabIndex = 6
        Me.lblBasicasExplicadas.Text = "lblBasicasExplicadas"
        Me.lblBasicasExplicadas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblBasicasIncumplidas
        '
        Me.lblBasicasIncumplidas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBasicasIncumplidas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBasicasIncumplidas.ForeColor = System.Drawing.Color.Red
        Me.lblBasicasIncumplidas.Location = New System.Drawing.Point(285, 23)
        Me.lblBasicasIncumplidas.Name = "lblBasicasIncumplidas"
        Me.lblBasicasIncumplidas.Size = New System.Drawing.Size(89, 23)
        Me.lblBasicasIncumplidas.TabIndex = 7
        Me.lblBasicasIncumplidas.Text = "lblBasicasIncumplidas"
        Me.lblBasicasIncumplidas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblComplementariasCumplidas
        '
        Me.lblComplementariasCumplidas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComplementariasCumplidas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplementariasCumplidas.ForeColor = System.Drawing.Color.Blue
        Me.lblComplementariasCumplidas.Location = New System.Drawing.Point(125, 46)
        Me.lblComplementariasCumplidas.Name = "lblComplementariasCumplidas"
        Me.lblComplementariasCumplidas.Size = New System.Drawing.Size(74, 37)
        Me.lblComplementariasCumplidas.TabIndex = 8
        Me.lblComplementariasCumplidas.Text = "lblComplementariasCumplidas"
        Me.lblComplementariasCumplidas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblComplementariasExplicadas
        '
        Me.lblComplementariasExplicadas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComplementariasExplicadas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplementariasExplicadas.ForeColor = System.Drawing.Color.Blue
        Me.lblComplementariasExplicadas.Location = New System.Drawing.Point(205, 46)
        Me.lblComplementariasExplicadas.Name = "lblComplementariasExplicadas"
        Me.lblComplementariasExplicadas.Size = New System.Drawing.Size(74, 37)
        Me.lblComplementariasExplicadas.TabIndex = 9
        Me.lblComplementariasExplicadas.Text = "lblComplementariasExplicadas"
        Me.lblComplementariasExplicadas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblComplementariasIncumplidas
        '
        Me.lblComplementariasIncumplidas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComplementariasIncumplidas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplementariasIncumplidas.ForeColor = System.Drawing.Color.Red
        Me.lblComplementariasIncumplidas.Location = New System.Drawing.Point(285, 46)
        Me.lblComplementariasIncumplidas.Name = "lblComplementariasIncumplidas"
        Me.lblComplementariasIncumplidas.Size = New System.Drawing.Size(89, 37)
        Me.lblComplementariasIncumplidas.TabIndex = 10
        Me.lblComplementariasIncumplidas.Text = "lblComplementariasIncumplidas"
        Me.lblComplementariasIncumplidas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblInformacion
        '
        Me.lblInformacion.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInformacion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformacion.Location = New System.Drawing.Point(10, 10)
        Me.lblInformacion.Name = "lblInformacion"
        Me.lblInformacion.Size = New System.Drawing.Size(377, 49)
        Me.lblInformacion.TabIndex = 0
        Me.lblInformacion.Text = "A continuación se ofrece un resumen cuantitativo de los resultados del proceso de" & _
            " depuración, clasificando las relaciones por tipo y cumplimiento."
        '
        'usrResumenDepuracion
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.tablaResumen)
        Me.Controls.Add(Me.lblInformacion)
        Me.Name = "usrResumenDepuracion"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(397, 151)
        Me.tablaResumen.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblInformacion As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents tablaResumen As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblColumnaCumplidas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblFilaBasicas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblFilaComplementarias As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblColumnaExplicadas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblColumnaIncumplidas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblBasicasCumplidas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblBasicasExplicadas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblBasicasIncumplidas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblComplementariasCumplidas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblComplementariasExplicadas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta
    Friend WithEvents lblComplementariasIncumplidas As Galvelor.GARRATRA.Controles.TextBoxes.Etiqueta

End Class
