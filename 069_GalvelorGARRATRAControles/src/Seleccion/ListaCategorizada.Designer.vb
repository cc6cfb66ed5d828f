Namespace Seleccion

    Partial Class ListaCategorizada
        Inherits Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

        'Requerido por el Diseñador de Windows Forms
        Private components As System.ComponentModel.IContainer

        'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
        'Se puede modificar usando el Diseñador de Windows Forms.  
        'No lo modifique con el editor de código.
        Friend WithEvents Lista As System.Windows.Forms.ListView
        Friend WithEvents TlTip As System.Windows.Forms.ToolTip
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Me.Lista = New System.Windows.Forms.ListView
            Me.TlTip = New System.Windows.Forms.ToolTip(Me.components)
            Me.SuspendLayout()
            '
            'Lista
            '
            Me.Lista.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Lista.Dock = System.Windows.Forms.DockStyle.Fill
            Me.Lista.FullRowSelect = True
            Me.Lista.GridLines = True
            Me.Lista.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
            Me.Lista.HideSelection = False
            Me.Lista.Location = New System.Drawing.Point(0, 0)
            Me.Lista.MultiSelect = False
            Me.Lista.Name = "Lista"
            Me.Lista.Size = New System.Drawing.Size(160, 264)
            Me.Lista.TabIndex = 2
            Me.Lista.View = System.Windows.Forms.View.Details
            '
            'ListaCategorizada
            '
            Me.Controls.Add(Me.Lista)
            Me.Name = "ListaCategorizada"
            Me.Size = New System.Drawing.Size(160, 264)
            Me.ResumeLayout(False)

        End Sub

#End Region

    End Class
End Namespace
