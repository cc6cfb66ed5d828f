Imports BradeTo.D2.Comunes.Formularios
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisorExcel
   Inherits ComunesForms

   'Form1 reemplaza a Dispose para limpiar la lista de componentes.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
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
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisorExcel))
      Me.ActiveXExcel = New Galvelor.Controles.ActiveX()
      Me.sprdExcel = New FarPoint.Win.Spread.FpSpread()
      Me.sprdExcelSheet = New FarPoint.Win.Spread.SheetView()
      CType(Me.sprdExcel, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.sprdExcelSheet, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'ActiveXExcel
      '
      Me.ActiveXExcel.about = "Complemento de Excel"
      resources.ApplyResources(Me.ActiveXExcel, "ActiveXExcel")
      Me.ActiveXExcel.Name = "ActiveXExcel"
      '
      'sprdExcel
      '
      resources.ApplyResources(Me.sprdExcel, "sprdExcel")
      Me.sprdExcel.Name = "sprdExcel"
      Me.sprdExcel.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdExcelSheet})
      '
      'sprdExcelSheet
      '
      Me.sprdExcelSheet.Reset()
      resources.ApplyResources(Me.sprdExcelSheet, "sprdExcelSheet")
      '
      'VisorExcel
      '
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.Controls.Add(Me.sprdExcel)
      Me.Controls.Add(Me.ActiveXExcel)
      Me.Name = "VisorExcel"
      CType(Me.sprdExcel, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.sprdExcelSheet, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub

   Private ActiveXExcel As Galvelor.Controles.ActiveX
   Private sprdExcel As FarPoint.Win.Spread.FpSpread
   Friend WithEvents sprdExcelSheet As FarPoint.Win.Spread.SheetView
End Class
