''' <summary>
''' Checks that filtering the crop layer codes by site name with "al" leaves one row. The check is
''' arranged with WhileShown before LoadForm opens the form on the test data file.
''' </summary>
Public Class FrmSiteCodeTests
    <Fact>
    Public Sub FiltersTheCropLayerCodesByName()
        Dim form As New FrmSiteCode
        Dim filtered As Integer
        WhileShown(form, Sub()
                             form.ObnSiteName.Checked = True
                             form.TxtFilter.Text = "al"
                             filtered = form.DataGridView1.Rows.Count
                         End Sub)
        form.LoadForm(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PREM.dat"))
        Assert.Equal(1, filtered) ' Almonds
    End Sub
End Class
