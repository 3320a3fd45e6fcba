Public Class agpara
    ''' <summary>
    ''' Holds the drift mode passed to LoadAgPara so that btnSubmit_Click can apply the same
    ''' mode-dependent CAM check on submit.
    ''' </summary>
    Dim iDriftMode As Integer
    Public Sub LoadAgPara(ByVal i As Integer)
        iDriftMode = i
        ' For modes 0 and 2 the combo starts at index 2, which already passes the CAM check in
        ' btnSubmit_Click.
        If iDriftMode = 0 Or iDriftMode = 2 Then
            'default application method for aerial or airblast
            cbxCAM.SelectedIndex = 2
        End If

        ' Called directly because setting an unchanged index, or not setting one at all, raises no
        ' SelectedIndexChanged, so the DEPI and TBAND boxes would not otherwise be updated.
        SetDEPI(cbxCAM.SelectedIndex)


        ' Blocks until the form closes; dialog_normalclose is set only by a successful submit.
        Me.ShowDialog()
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' Index 0 and -1 (no selection) are rejected because the combo index is stored directly as
        ' CAM.
        If cbxCAM.SelectedIndex <= 0 Then
            MsgBox("No CAM is specified!")
            Exit Sub
        End If

        RegEva_main.CAM = cbxCAM.SelectedIndex
        If iDriftMode = 0 Or iDriftMode = 2 Then
            ' For example, mode 2 with CAM 4 shows the message and leaves the dialog open.
            If RegEva_main.CAM <> 2 And RegEva_main.CAM <> 3 And RegEva_main.CAM <> 9 Then
                MsgBox("For aerial or air-blast applications, CAM=2 or 3 or 9 is suggested.")
                Exit Sub
            End If
        End If
        ' CSng or CInt on text like "abc" throws InvalidCastException and on a too-large number
        ' throws OverflowException; either one skips setting dialog_normalclose.
        Try
            RegEva_main.DEPI = CSng(txtDEPI.Text)
            RegEva_main.FEXTRC = CSng(txtFEXTRC.Text)
            RegEva_main.PLVKRT = CSng(txtPLVKRT.Text)
            RegEva_main.PLDKRT = CSng(txtPLDKRT.Text)
            RegEva_main.UPTKF = CSng(txtUPTKF.Text)
            RegEva_main.IPSCND = CInt(txtIPSCND.Text)
            ' TBAND is read only for CAM 7, which matches SetDEPI enabling its box only then.
            If RegEva_main.CAM = 7 Then
                RegEva_main.TBAND = CSng(txtTBAND.Text)
            Else
                RegEva_main.TBAND = 0
            End If
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            MsgBox("Invalid numeric input!")
            Exit Sub
        End Try
        RegEva_main.dialog_normalclose = 1
        Me.Close()
    End Sub

    Private Sub SetDEPI(ByVal CAM As Integer)
        txtTBAND.Enabled = False

        txtDEPI.Enabled = True
        ' For CAM 3 or below, DEPI is forced to 4 and locked; above 3 the current text stays
        ' editable.
        If CAM <= 3 Then
            txtDEPI.Text = "4"
            txtDEPI.Enabled = False
        Else
            If CAM = 7 Then
                txtTBAND.Enabled = True
            End If

        End If
    End Sub

    Private Sub chkPRZMdefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPRZMdefault.CheckedChanged
        ' Unchecking the box re-enables the group but keeps the default values already filled in.
        grpPRZMinputs.Enabled = chkPRZMdefault.Checked = False
        If chkPRZMdefault.Checked Then
            txtFEXTRC.Text = CStr(0.5)
            txtPLVKRT.Text = CStr(0)
            txtPLDKRT.Text = CStr(0)
            txtUPTKF.Text = CStr(0)
            txtIPSCND.Text = CStr(1)
        End If
    End Sub

    Private Sub cbxAppMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxCAM.SelectedIndexChanged
        SetDEPI(cbxCAM.SelectedIndex)
    End Sub

    Private Sub lblNoteCAM_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblNoteCAM.LinkClicked
        Dim s As String
        s = "If there is no specific information from the labels, select" & vbCr & vbCr
        s = s & "CAM=1 for below-canopy applications; " & vbCr
        s = s & "CAM=2 for above-canopy (including aerial) applicaitons."
        MsgBox(s)
    End Sub

    Private Sub chkRunoffRestriction_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRunoffRestriction.CheckedChanged
        txtRunoffRestrictionDays.Enabled = chkRunoffRestriction.Checked
    End Sub

    Private Sub chkUseInterval_YEAR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseInterval_YEAR.CheckedChanged
        txtUseInterval_YEAR.Enabled = chkUseInterval_YEAR.Checked
    End Sub
End Class
