''' <summary>
''' Sizes a grid of per-application rows to the number of applications per year or season typed by
''' the user, and lets a check box swap between this grid and the application-method group on
''' agpara. On submit, the grid is checked before the form closes. Rate, method, efficiency and
''' drift are checked on the first row only. Each row must have a date, plus the fields its method
''' needs.
''' </summary>
Public Class frmAdvAppl_Ag
    Private Apps As Integer

    Private Sub btnApps_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApps.Click
        If IsNumeric(txtApps.Text) = False Then
            MsgBox("Specify the number of applications per year/season.")
            Exit Sub
        Else
            Apps = txtApps.Text
        End If
        ' Rows are added or removed at the end until the grid matches Apps. For example, 5 rows
        ' with Apps = 2 removes rows 4, 3 and 2 and keeps the first two.
        Dim i As Integer = dgvApps.Rows.Count
        If i = Apps Then Exit Sub
        If i < Apps Then
            Do While i < Apps
                dgvApps.Rows.Add()
                i = i + 1
            Loop
        Else
            ' The i > 0 guard stops at an empty grid when Apps is zero or negative.
            Do While i > Apps AndAlso i > 0
                dgvApps.Rows.RemoveAt(i - 1)
                i = i - 1
            Loop
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim s As String = "Chemical Application Method (CAM):" & Chr(13)
        s = s & "(CAM=1) below crop, linearly decreasing incorporation to soil depth 0~4cm" & Chr(13)
        s = s & "(CAM=2) above crop (linear interception), linearly decreasing incorporation to 0~4cm" & Chr(13)
        s = s & "(CAM=3) above crop (exponential interception), linear decreasing incorporation to 0~4cm" & Chr(13)
        s = s & "(CAM=4) below crop, uniform incorporation to soil depth 0~DEPI" & Chr(13)
        s = s & "(CAM=5) below crop, linearly increasing incorporation to soil depth 0~DEPI" & Chr(13)
        s = s & "(CAM=6) below crop, linearly decreasing incorporation to soil depth 0~DEPI" & Chr(13)
        s = s & "(CAM=7) T-Band: below crop, user-defined fraction in the top 2cm, and maximum depth DEPI" & Chr(13)
        s = s & "(CAM=8) below crop, application at a specific soil depth DEPI (e.g., seed treatment)" & Chr(13)
        s = s & "(CAM=9) similar to CAM=2, but incorporation to soil depth 0~DEPI"
        MsgBox(s)
    End Sub

    Private Sub chkApps_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkApps.CheckedChanged
        grpApps.Enabled = chkApps.Checked
        ' Enabling the grid disables agpara's method group, and the reverse, so only one of the
        ' two can be edited at a time.
        agpara.grpAppMethod.Enabled = Not chkApps.Checked
    End Sub

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        If chkApps.Checked = True Then
            If dgvApps.Rows.Count = 0 Then
                ' If the box is checked but the grid is empty, it is unchecked, which fires
                ' chkApps_CheckedChanged and re-enables agpara's method group before the form
                ' closes.
                chkApps.Checked = False
            Else
                ' ValidateApps reads row 0 directly, so it is reached only when the grid has at
                ' least one row.
                If ValidateApps() = False Then Exit Sub
            End If
        End If
        Me.Close()
    End Sub

    Private Function ValidateApps() As Boolean
        Dim i As Integer : Dim j As Integer = dgvApps.Rows.Count
        'check the number of applications in user interface
        If IsNumeric(txtApps.Text) = False OrElse j <> txtApps.Text Then
            MsgBox("Check or update the number of applications.")
            Return False
        End If
        'check data hidden in agpara
        If IsNumeric(dgvApps.Rows(0).Cells(1).Value) = False Then
            MsgBox("Application rate (kg/ha) is missing or invalid.")
            Return False
        End If
        If IsNumeric(dgvApps.Rows(0).Cells(2).Value) = False Then
            MsgBox("Chemical application method (CAM) is missing or invalid.")
            Return False
        End If
        ' Row 0's method seeds iCAM, which the row loop carries forward.
        Dim iCAM As Integer = dgvApps.Rows(0).Cells(2).Value
        If IsNumeric(dgvApps.Rows(0).Cells(5).Value) = False Then
            MsgBox("Application efficiency is missing or invalid.")
            Return False
        End If
        If IsNumeric(dgvApps.Rows(0).Cells(6).Value) = False Then
            MsgBox("Drift fraction is missing or invalid.")
            Return False
        End If
        'check data to be transfered to agpara
        For i = 0 To j - 1
            If IsNumeric(dgvApps.Rows(i).Cells(0).Value) = False Then
                MsgBox("Application date (as DSE) is missing or invalid.")
                Return False
            End If
            ' A row with a blank or non-numeric method keeps the last numeric method from an
            ' earlier row. For example, rows with CAM 7, blank and 4 check the middle row as CAM
            ' 7, so it needs both a depth and a T-band split.
            If IsNumeric(dgvApps.Rows(i).Cells(2).Value) Then
                iCAM = dgvApps.Rows(i).Cells(2).Value
            End If
            ' Methods 1 to 3, or any value outside 4 to 9, need no depth or split in that row.
            Select Case iCAM
                Case 4, 5, 6, 8, 9
                    If IsNumeric(dgvApps.Rows(i).Cells(3).Value) = False Then
                        MsgBox("Incorporation depth is missing  or invalid for CAM=4~9.")
                        Return False
                    End If
                Case 7
                    If IsNumeric(dgvApps.Rows(i).Cells(3).Value) = False Then
                        MsgBox("Incorporation depth is missing  or invalid for CAM=7.")
                        Return False
                    End If
                    If IsNumeric(dgvApps.Rows(i).Cells(4).Value) = False Then
                        MsgBox("T-band split is missing  or invalid for CAM=7.")
                        Return False
                    End If
            End Select
        Next
        Return True
    End Function
End Class
