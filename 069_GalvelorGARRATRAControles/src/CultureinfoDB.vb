' Builds a DataTable of every specific culture the runtime reports, with columns id (culture
' name), lcid and nombre (display name). It builds the table only on the first call and returns
' the same shared instance on every later call.
Imports System.Data
Imports System.Globalization

Public Enum EnumWeekFormat
    ES
    WEEKUNIT
End Enum

Public Class CultureinfoDB

    Private Shared m_Data As DataTable
    Private Shared m_Dr As DataRow


    Public Shared Function GetCultures() As DataTable
        ' The cached table is built only while m_Data is Nothing. BuildCulturesTable must create
        ' the columns before any row is filled, and m_Dr is a scratch row that the loop reuses.
        If m_Data Is Nothing Then
            Dim ci As CultureInfo
            BuildCulturesTable()
            Dim cultures() As System.Globalization.CultureInfo = System.Globalization.CultureInfo.GetCultures(System.Globalization.CultureTypes.SpecificCultures)
            For Each ci In cultures
                m_dr = m_Data.NewRow
                m_dr("id") = ci.Name
                m_dr("lcid") = ci.LCID
                m_dr("nombre") = ci.DisplayName
                m_Data.Rows.Add(m_dr)
            Next
        End If
        Return m_Data
    End Function

    Private Shared Sub BuildCulturesTable()
        m_Data = New DataTable
        m_Data.Columns.Add("id", GetType(String))
        m_Data.Columns.Add("lcid", GetType(Integer))
        m_Data.Columns.Add("nombre", GetType(String))
    End Sub

End Class
