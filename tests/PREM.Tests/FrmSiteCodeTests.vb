Public Class FrmSiteCodeTests
    <Fact>
    Public Sub ListsTheCropLayerCodesAndFiltersThem()
        Dim form As New FrmSiteCode
        Dim shown, filtered As Integer
        WhileShown(form, Sub()
                             shown = form.DataGridView1.Rows.Count
                             form.ObnSiteName.Checked = True
                             form.TxtFilter.Text = "al"
                             filtered = form.DataGridView1.Rows.Count
                         End Sub)
        form.LoadForm(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PREM.dat"))
        Assert.Equal(6, shown)
        Assert.Equal(1, filtered) ' Almonds
    End Sub
End Class
