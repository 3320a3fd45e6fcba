''' <summary>
''' Rice-parameter dialog: checking the box fills preset water depth, coverage and month/day values
''' for flooding, draining, seeding, maturity and harvest and locks the editing panels, while submit
''' copies every field into shared values on RegEva_main, sets its close flag and closes.
''' </summary>
Public Class ricePara

    Private Sub chkCArice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCArice.CheckedChanged
        ' While checked, both panels are disabled so the presets can't be edited; unchecking
        ' re-enables them but keeps the current values.
        Me.tlp_Flood.Enabled = Not Me.chkCArice.Checked
        Me.tlp_Rice.Enabled = Not Me.chkCArice.Checked

        If Me.chkCArice.Checked = True Then
            Me.txtWaterDepth.Text = 0.1016 'in m (0.33333 feet)
            Me.txtCoverage.Text = 1.0

            Me.txtMMflood.Text = 5
            Me.txtDDflood.Text = 3

            Me.txtMMdrain.Text = 9
            Me.txtDDdrain.Text = 25

            Me.txtMMseed.Text = 5
            Me.txtDDseed.Text = 23

            Me.txtMMmature.Text = 9
            Me.txtDDmature.Text = 25

            Me.txtMMharvest.Text = 10
            Me.txtDDharvest.Text = 9
        End If

    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        RegEva_main.RiceWaterDepth = Me.txtWaterDepth.Text
        RegEva_main.RiceCoverage = Me.txtCoverage.Text

        ' RiceDays rows 1 to 5 hold flood, drain, seed, mature and harvest in that order, with
        ' column 0 the month and column 1 the day.
        RegEva_main.RiceDays(1, 0) = Me.txtMMflood.Text
        RegEva_main.RiceDays(1, 1) = Me.txtDDflood.Text

        RegEva_main.RiceDays(2, 0) = Me.txtMMdrain.Text
        RegEva_main.RiceDays(2, 1) = Me.txtDDdrain.Text

        RegEva_main.RiceDays(3, 0) = Me.txtMMseed.Text
        RegEva_main.RiceDays(3, 1) = Me.txtDDseed.Text

        RegEva_main.RiceDays(4, 0) = Me.txtMMmature.Text
        RegEva_main.RiceDays(4, 1) = Me.txtDDmature.Text

        RegEva_main.RiceDays(5, 0) = Me.txtMMharvest.Text
        RegEva_main.RiceDays(5, 1) = Me.txtDDharvest.Text

        ' Only this path sets the flag, so closing the window any other way leaves it untouched.
        RegEva_main.dialog_normalclose = 1

        Me.Close()
    End Sub
End Class
