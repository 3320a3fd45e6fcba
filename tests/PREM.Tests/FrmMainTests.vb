''' <summary>
''' Exercises FrmMain on its own, without the data file the other tests start from, through the
''' handlers behind its tree, lists, checkboxes and buttons. Each test sets a control the way a user
''' would, then reads the fields and enabled states that the handler changed. The form is disposed
''' by Using, and only the tests that need shown controls call Show.
''' </summary>
Public Class FrmMainTests
    <Fact>
    Public Sub EachTreeNodeOpensItsTab()
        Using form As New FrmMain
            form.Show()
            ' The loop checks each of the 7 nodes; the tab shown must carry the same text as the
            ' node.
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
            ' Going back to the first method disables the seeding depth again.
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
            ' Choosing the separator line leaves no method chosen.
            form.cbxApplicationMethod.SelectedItem = "----------"
            Assert.Equal(-1, form.cbxApplicationMethod.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub ChecksAndButtonsSetTheirDefaults()
        Using form As New FrmMain
            form.Show()
            form.chkCArice.Checked = True
            Assert.Equal({"5", "3", "9", "25"}, {form.txtMMflood.Text, form.txtDDflood.Text, form.txtMMdrain.Text, form.txtDDdrain.Text})
            Assert.False(form.PanRice.Enabled)

            form.chkPRZMdefault.Checked = False
            form.txtFEXTRC.Text = "0.1"
            ' Re-checking the PRZM default puts the edited 0.1 back to 0.5.
            form.chkPRZMdefault.Checked = True
            Assert.Equal("0.5", form.txtFEXTRC.Text)

            form.TxtApps2.Text = "3"
            ' The rows follow the count both up and down, from 3 to 1.
            Press(form.btnApps)
            Assert.Equal(3, form.dgvApps.Rows.Count)
            form.TxtApps2.Text = "1"
            Press(form.btnApps)
            Assert.Equal(1, form.dgvApps.Rows.Count)

            form.CheckBox2.Checked = True
            Assert.True(form.obnVDD.Checked)
            Assert.Equal("68", form.txtVL.Text)

            form.txtf1t.Text = "5"
            ' Commercial/industrial clears the treated fraction and disables the extent checkbox.
            form.obnCommericalIndustrial.Checked = True
            Assert.Equal("", form.txtf1t.Text)
            Assert.False(form.chkAppExtent.Enabled)
        End Using
    End Sub
End Class
