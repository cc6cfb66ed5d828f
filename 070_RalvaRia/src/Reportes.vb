' Names the report, which also forms its embedded .rdlc resource name.
Imports Microsoft.Reporting.WinForms

Class Reportes

    Public Const rptAcuseEntrada As String = "rptAcuseEntrada"


End Class
