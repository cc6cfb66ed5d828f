Imports System.Globalization
Imports Galvelor.GARRATRA.Controles
Imports Xunit

Public Class CultureInfoComboBoxTests

    ' La lista sale ordenada por nombre y el valor elegido es la cultura del nombre que se ve.
    <Fact>
    Public Sub LaCulturaElegidaEsLaDelNombreMostrado()
        Using frm As New Form
            Dim cb As New Series.CultureInfoComboBox
            frm.Controls.Add(cb)
            frm.Show()
            cb.SelectedIndex = 1
            Assert.True(String.Compare(cb.GetItemText(cb.Items(0)), cb.Text, StringComparison.CurrentCulture) <= 0)
            Assert.Equal(cb.Text, New CultureInfo(CStr(cb.SelectedValue)).DisplayName)
            ' Una tecla escrita elige un nombre de la lista, no queda como texto libre.
            Dim m As Message = Message.Create(cb.Handle, &H102, New IntPtr(AscW("z"c)), IntPtr.Zero)
            GetType(ComboBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cb, {m})
            Application.DoEvents()
            Assert.NotEqual(-1, cb.FindStringExact(cb.Text))
        End Using
    End Sub
End Class
