' An editor for one receiving-water scenario: LoadScenario fills a grid with 21 parameter rows and
' the scenario's values, then blocks in ShowDialog until Save, Save As or Cancel closes it. The
' loaded database, scenario name and calling combo box are kept in fields so the save handlers can
' reach them later. Both save paths first check that every value cell is numeric, then call
' UpdateScenario, which inserts a new record only when the target name differs from the loaded
' one. Save As also adds the new name to two combo boxes on FrmMain.
Imports System
Imports Microsoft.VisualBasic
Imports DAO.DBEngine
Imports DAO
Public Class frmReceivingWater
    Private dbase As Database
    Private scenarioname As String
    Private SenderCombobox As ComboBox
    Public Sub LoadScenario(dbase1 As DAO.Database, scenarioname1 As String, SenderCombobox1 As ComboBox)
        SenderCombobox = SenderCombobox1
        dbase = dbase1
        scenarioname = scenarioname1
        ' The "USEPA pond" scenario can be viewed and copied with Save As, but not overwritten.
        If scenarioname = "USEPA pond" Then
            bntSave.Enabled = False
            lblName.Text = scenarioname + " (Read-only)"
        Else
            bntSave.Enabled = True
            lblName.Text = scenarioname
        End If

        Dim sqlstmt As String
        Dim rsvalue As DAO.Recordset
        ' Doubling single quotes keeps names like O'Brien inside the SQL string literal.
        sqlstmt = "select * from receivingwater where scenarioname=" & _
        "'" & Replace(scenarioname, "'", "''") & "'"
        rsvalue = dbase.OpenRecordset(sqlstmt)

        Dim rsdes As DAO.Recordset
        rsdes = dbase.OpenRecordset("receivingwater_des", RecordsetTypeEnum.dbOpenDynaset)
        Dim i As Integer
        i = 0
        dgvReceivingWaterScenario.Rows.Clear()
        ' Each row of receivingwater_des becomes one grid row, with its fields 1 to 3 in columns 0
        ' to 2.
        Do While Not rsdes.EOF
            dgvReceivingWaterScenario.Rows.Add()
            dgvReceivingWaterScenario.Item(0, i).Value = rsdes.Fields(1).Value
            dgvReceivingWaterScenario.Item(1, i).Value = rsdes.Fields(2).Value
            dgvReceivingWaterScenario.Item(2, i).Value = rsdes.Fields(3).Value
            i = i + 1
            rsdes.MoveNext()
        Loop

        ' Record field i goes to grid row i - 2, so field 2 fills row 0 and field 22 fills row 20;
        ' the description table must supply at least 21 rows for this.
        For i = 2 To 22
            dgvReceivingWaterScenario.Item(3, i - 2).Value = rsvalue.Fields(i).Value
        Next i

        rsvalue.Close()
        rsvalue = Nothing

        rsdes.Close()
        rsdes = Nothing

        Me.ShowDialog()
    End Sub

    Private Sub btnEditReceivingWater_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub bntSave_Click(sender As System.Object, e As System.EventArgs) Handles bntSave.Click
        Dim scenarioname As String = Me.scenarioname
        If Not ValuesAreNumeric() Then
            Return
        End If
        Call UpdateScenario(scenarioname)
        MsgBox("Modeling scenario of [" + scenarioname + "] has been updated.")
        Me.Close()
    End Sub

    Private Sub btnSaveAs_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveAs.Click
        Dim newscenarioname As String
        ' InputBox returns an empty string when the user cancels, so nothing is saved then.
        newscenarioname = InputBox("Scenario Name (letters and spaces only) = ", "Add a new scenario to the database")
        If newscenarioname.Length = 0 Then
            Return
        End If
        If Not ValuesAreNumeric() Then
            Return
        End If

        ' The list holds every scenario of the database.
        If SenderCombobox.Items.Contains(newscenarioname) Then
            MsgBox("Modeling scenario of [" + newscenarioname + "] already exists. Please choose another name.")
            Return
        End If

        Call UpdateScenario(newscenarioname)

        FrmMain.cbxReceivingWaterScenario.Items.Add(newscenarioname)
        FrmMain.cbxSedimentBasinScenario.Items.Add(newscenarioname)

        Dim message As String
        message = "Modeling scenario of [" + newscenarioname + "] has been created." + vbCr + vbCr
        message = message + "Do you want to use the new scenario in the current evaluation?"
        ' Style 4 shows Yes and No buttons; a return value of 6 means Yes.
        If MsgBox(message, 4) = 6 Then
            SenderCombobox.Text = newscenarioname
        End If
        Me.Close()
    End Sub

    Private Sub UpdateScenario(Newscenarioname As String)

        Dim rsvalue As DAO.Recordset

        ' A new name first gets its own record holding only the name, so the select below finds a
        ' row to edit.
        If Not Newscenarioname = scenarioname Then
            rsvalue = dbase.OpenRecordset("receivingwater", RecordsetTypeEnum.dbOpenDynaset)
            rsvalue.AddNew()
            rsvalue.Fields("scenarioname").Value = Newscenarioname
            rsvalue.Update(1, False)
            rsvalue.Close()
            rsvalue = Nothing
        End If

        Dim sqlstmt As String
        sqlstmt = "select * from receivingwater where scenarioname=" & _
        "'" & Replace(Newscenarioname, "'", "''") & "'"
        rsvalue = dbase.OpenRecordset(sqlstmt)

        Dim i As Integer
        Dim value As Single
        ' Each field is edited and committed on its own; grid row i - 2 is written back to field
        ' i, mirroring the mapping in LoadScenario.
        For i = 2 To 22
            rsvalue.Edit()
            ' Assigning to a Single converts the cell text, which ValuesAreNumeric has already
            ' checked.
            value = dgvReceivingWaterScenario.Item(3, i - 2).Value
            rsvalue.Fields(i).Value = value
            rsvalue.Update(1, False)

        Next i

        rsvalue.Close()
        rsvalue = Nothing
    End Sub

    Private Function ValuesAreNumeric() As Boolean
        Dim i As Integer
        For i = 0 To 20
            If Not IsNumeric(dgvReceivingWaterScenario.Item(3, i).Value) Then
                ' The message shows a 1-based row number, so grid row 0 is reported as Row 1.
                MsgBox("Row " & (i + 1) & " needs a numeric value.")
                Return False
            End If
        Next i
        Return True
    End Function
End Class
