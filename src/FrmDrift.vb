''' <summary>
''' Spray drift fraction from the buffer distance between the field and the water body, as the
''' agricultural TRED approach gives it: 1.2468 × buffer(ft) ^ -0.692, at most the USEPA default
''' 0.05. Apply gives it to the main window as a user-defined drift.
''' </summary>
Public Class FrmDrift
    Private Const DefaultDrift As Single = 0.05

    Public Sub Load_Drift_Calculator(dbase As Database)
        TxtDrift.Text = Nothing
        ShowDialog()
    End Sub

    Private Sub BtnCalculate_Click(sender As Object, e As EventArgs) Handles BtnCalculate.Click
        If Not IsNumeric(TxtBuffer.Text) OrElse CSng(TxtBuffer.Text) <= 0 Then
            MsgBox("Specify the buffer distance (ft) as a positive number.")
            Exit Sub
        End If
        Dim DRIFTFRC As Single = CSng(1.2468 * Math.Pow(CSng(TxtBuffer.Text), -0.692))
        If DRIFTFRC > DefaultDrift Then
            MsgBox("The calculated drift fraction is larger than USEPA default value (0.05). The default value will be used.")
            DRIFTFRC = DefaultDrift
        End If
        TxtDrift.Text = Math.Round(DRIFTFRC, 4).ToString
    End Sub

    Private Sub BtnApply_Click(sender As Object, e As EventArgs) Handles BtnApply.Click
        If TxtDrift.Text = Nothing Then
            MsgBox("Calculate the drift fraction first.")
            Exit Sub
        End If
        ' The user-defined drift option clears both boxes, so the efficiency is kept across it.
        Dim strAPPEFF As String = FrmMain.txtAPPEFF.Text
        FrmMain.cbxDrift.SelectedIndex = 4
        FrmMain.txtAPPEFF.Text = strAPPEFF
        FrmMain.txtDRIFT.Text = TxtDrift.Text
        Close()
    End Sub
End Class
