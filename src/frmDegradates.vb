' Modal dialog for picking a degradate and appending it to the main form's degradate list,
' refusing duplicates. A loader method fills the combo box and then shows the dialog, and Run adds
' the chosen item and closes it.
Imports DAO

Public Class FrmDegradates
    Private Sub BtnRun_Click(sender As Object, e As EventArgs) Handles BtnRun.Click
        ' An index of -1 means no item is selected, so nothing is added.
        If cbxChemname.SelectedIndex = -1 Then
            MsgBox("Please select a degradate.")
            Return
        End If

        Dim sStr As String = cbxChemname.SelectedItem.ToString
        Dim temp As String
        ' Compares against every listed item, so the same name is never added twice.
        For Each temp In FrmMain.lstDeg.Items
            If sStr = temp Then
                MsgBox("This chemical has been already added in the list: " & sStr)
                Return
            End If
        Next

        FrmMain.lstDeg.Items.Add(sStr)


        Me.Close()
    End Sub

    Public Sub BK_LoadDegradate()
        cbxChemname.Items.Clear()
        Dim temp As String

        For Each temp In FrmMain.cbxChemname.Items
            ' Skips the main form's placeholder entry, so only real chemical names are offered.
            If temp = "Add a new chemical..." Then
            Else
                cbxChemname.Items.Add(temp)
            End If
        Next

        Me.ShowDialog()
    End Sub

    ''' <summary>Shows the list as its caller filled it.</summary>
    Public Sub LoadDegradate(ByVal dbase As Database)
        Me.ShowDialog()
    End Sub

    Public Sub LoadDegradate2(ByVal dbase As Database)

        ' Keeps only chemprop rows whose six DK columns sum above zero, listed alphabetically.
        Dim sStr As String = "where DKW+DKD+DKP+DKH+DKS+DKF>0 order by CHEMNAME asc"
        Me.cbxChemname.Items.Clear()
        SysFun.FillComboBoxFromDAO(cbxChemname, dbase, "chemprop", "CHEMNAME", sStr)

        Me.ShowDialog()
    End Sub

End Class
