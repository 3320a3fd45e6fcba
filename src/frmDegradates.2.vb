' A picker dialog that appends the selected degradate name to RegEva_main.lstDeg once, rejecting a
' name already in that list.
Imports System
Imports Microsoft.VisualBasic
Imports DAO.DBEngine
Imports DAO
Public Class frmDegradates
    ''' <summary>
    ''' Only shows the form modally; the database argument is not used, so the combo box must
    ''' already be filled elsewhere.
    ''' </summary>
    Public Sub LoadDegradate(ByVal dbase As DAO.Database)
        Me.ShowDialog()
    End Sub

    Private Sub btnRun_Click(sender As System.Object, e As System.EventArgs) Handles btnRun.Click
        If cbxChemname.SelectedIndex = -1 Then
            MsgBox("Please select a degradate.")
        Else
            Dim degradate As String
            degradate = cbxChemname.SelectedItem.ToString

            Dim itemtmp As String
            For Each itemtmp In RegEva_main.lstDeg.Items
                ' Exact, case-sensitive string match; on a duplicate the dialog stays open for
                ' another choice.
                If degradate = itemtmp Then
                    MsgBox("This chemical has been already added in the list: " + degradate)
                    Return
                End If
            Next

            RegEva_main.lstDeg.Items.Add(degradate)

            Me.Close()
        End If
       
    End Sub
End Class
