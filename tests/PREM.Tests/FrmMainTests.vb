Public Class FrmMainTests
    <Fact>
    Public Sub EachTreeNodeOpensItsTab()
        Using form As New FrmMain
            form.Show()
            Assert.Equal(7, form.TreeView1.Nodes.Count)
            For Each node As TreeNode In form.TreeView1.Nodes
                form.TreeView1.SelectedNode = node
                Assert.Equal(node.Text, form.TabControl2.SelectedTab.Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ListItemsSetTheirDefaults()
        Using form As New FrmMain
            ' The seed treatment (last method) switches to a user-defined drift with its own values.
            form.CbxCAM2.SelectedIndex = 6
            Assert.Equal("Seeding depth (cm)", form.LblDEPI.Text)
            Assert.Equal(4, form.cbxDrift.SelectedIndex)
            Assert.Equal("0.0015", form.txtDRIFT.Text)
            form.CbxCAM2.SelectedIndex = 0
            Assert.False(form.txtDEPI.Enabled)

            form.CbxRiceDrift.SelectedIndex = 1
            Assert.Equal("404", form.TxtRiceDrift.Text)
            form.CbxRiceDrift.SelectedIndex = 11
            Assert.True(form.TxtRiceDrift.Enabled)

            form.CbxUsePattern_DtD.SelectedIndex = 6
            Assert.True(form.ChkDtD_RTU.Enabled)
            Assert.Equal("37.5", form.TxtUseArea_DtD.Text)

            form.cbxApplicationMethod.SelectedItem = "Perimeter treatment"
            Assert.True(form.txtWGround.Enabled)
            form.cbxApplicationMethod.SelectedItem = "----------"
            Assert.Equal(-1, form.cbxApplicationMethod.SelectedIndex)
        End Using
    End Sub
End Class
