''' <summary>The library of model inputs: each table of the data file, read-only.</summary>
Public Class FrmInputLib
    ''' <summary>
    ''' Kept from Load_Form for the selection handler.
    ''' </summary>
    Private dbase As Database

    Public Sub Load_Form(dbase1 As Database)
        dbase = dbase1
        CbxTable.Items.Clear()
        Dim tDefs As TableDefs = dbase.TableDefs
        For i As Integer = 0 To tDefs.Count - 1
            CbxTable.Items.Add(tDefs(i).Name)
        Next
        ' Setting SelectedIndex raises SelectedIndexChanged, which fills the grid before the
        ' dialog shows. With no tables, the grid stays empty.
        If CbxTable.Items.Count > 0 Then CbxTable.SelectedIndex = 0
        ShowDialog()
    End Sub

    Private Sub CbxTable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxTable.SelectedIndexChanged
        ' Tables differ in their fields, so columns are rebuilt from the recordset on every
        ' selection.
        DgvTable.Rows.Clear()
        DgvTable.Columns.Clear()
        Dim rs As Recordset = dbase.OpenRecordset(CbxTable.SelectedItem.ToString)
        For i As Integer = 0 To rs.Fields.Count - 1
            DgvTable.Columns.Add(rs.Fields(i).Name, rs.Fields(i).Name)
        Next
        Do Until rs.EOF
            ' Values are taken in field order, which matches the column order added above.
            Dim values(rs.Fields.Count - 1) As Object
            For i As Integer = 0 To rs.Fields.Count - 1
                values(i) = rs.Fields(i).Value
            Next
            DgvTable.Rows.Add(values)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub
End Class
