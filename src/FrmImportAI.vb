''' <summary>
''' Adds an active ingredient to chemprop: a new name and the values of its fields (an empty cell
''' is no value). A normal close sets SysFun.blnDialogNormalClose.
''' </summary>
Public Class FrmImportAI
    ''' <summary>
    ''' Kept from LoadForm so that BtnOK_Click can check names and add the record.
    ''' </summary>
    Private dbase As Database

    Public Sub LoadForm(dbase1 As Database)
        dbase = dbase1
        TxtName.Text = Nothing
        DgvProp.Rows.Clear()
        ' One row for each field after the ID and CHEMNAME.
        Dim pFields As Fields = dbase.TableDefs("chemprop").Fields
        ' Fields 0 and 1 are skipped. Row i - 2 carries the name of field i in its header, and
        ' BtnOK_Click later uses that header to address the recordset field.
        For i As Integer = 2 To pFields.Count - 1
            DgvProp.Rows.Add()
            DgvProp.Rows(i - 2).HeaderCell.Value = pFields(i).Name
        Next
        ShowDialog()
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Dim strName As String = Trim(TxtName.Text)
        If strName = "" Then
            MsgBox("Specify the chemical name.")
            Exit Sub
        End If
        ' Names clash regardless of case, so "Atrazine" is refused when "ATRAZINE" exists.
        For Each strChem As Object In MyGetMDBValues2(dbase, "chemprop", "CHEMNAME")
            If String.Equals(strChem.ToString, strName, StringComparison.OrdinalIgnoreCase) Then
                MsgBox("The chemical name of " & strName & " exists in the database.")
                Exit Sub
            End If
        Next
        ' Every cell is checked before anything is written, so a bad cell leaves chemprop
        ' unchanged. An empty cell passes.
        For Each row As DataGridViewRow In DgvProp.Rows
            If Not (row.Cells(0).Value Is Nothing OrElse IsNumeric(row.Cells(0).Value)) Then
                MsgBox("A number is required for " & CStr(row.HeaderCell.Value) & ".")
                Exit Sub
            End If
        Next
        Dim rs As Recordset = dbase.OpenRecordset("chemprop", RecordsetTypeEnum.dbOpenDynaset)
        rs.AddNew()
        rs.Fields("CHEMNAME").Value = strName
        For Each row As DataGridViewRow In DgvProp.Rows
            ' Only filled cells are assigned, so empty ones get no value in the new record.
            If row.Cells(0).Value IsNot Nothing Then rs.Fields(CStr(row.HeaderCell.Value)).Value = CDbl(row.Cells(0).Value)
        Next
        rs.Update()
        rs.Close()
        ' Set only after the record is stored; Cancel leaves the flag as it was.
        SysFun.blnDialogNormalClose = True
        Close()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Close()
    End Sub
End Class
