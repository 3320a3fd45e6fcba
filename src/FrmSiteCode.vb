' Loads code, name and scenario rows from a SQLite table into a grid and shows them in a modal
' dialog. Typing in the filter box narrows the grid through a DataView row filter. When the code
' option is checked, the filter is an exact integer match on the code; otherwise it is a substring
' match on the name. The table is read only on the first LoadForm call and is reused after that.
Imports Mono.Data.Sqlite

Public Class FrmSiteCode

    Private MyTable As DataTable
    Private strSQL As String
    Private pCODE As String
    Private pNAME As String

    Public Sub LoadForm(DatabasePathName As String)
        strSQL = "select CDL_CODE,CDL_NAME,Scenario from CDL_SCNv4"
        pCODE = "CDL_CODE"
        pNAME = "CDL_NAME"
        ObnSiteCode.Text = pCODE
        ObnSiteName.Text = pNAME

        Text = "Modeling scenario recommended by Cropland Data Layer (CDL)"
        ' MyTable is only filled when it is still Nothing, so a later call with a different
        ' DatabasePathName keeps showing the first database's rows.
        If MyTable Is Nothing Then PopulateSite(DatabasePathName)
        ShowDialog()
    End Sub
    Private Sub PopulateSite(DatabasePathName As String)
        ' Backslashes in the path are turned into forward slashes before the path goes into the
        ' connection string.
        Dim strConnectionString As String = "data source = " + DatabasePathName.Replace("\", "/")
        Dim cn As New SqliteConnection(strConnectionString)
        Dim cmd As New SqliteCommand(strSQL, cn)
        cn.Open()
        cmd.CommandType = CommandType.Text
        Dim da As New SqliteDataAdapter(cmd)
        MyTable = New DataTable
        da.Fill(MyTable)
        cn.Close()
        DataGridView1.DataSource = MyTable

        ' Column indexes follow the select order: code, then name, then scenario.
        DataGridView1.Columns(0).Width = 75
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).Width = 150
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(2).Width = 200
        DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

    Private Sub TxtFilter_TextChanged(sender As Object, e As EventArgs) Handles TxtFilter.TextChanged
        ' In VB, an empty box equals Nothing, so clearing the text leaves the last filtered view
        ' in place.
        If TxtFilter.Text = Nothing Then Exit Sub
        Dim strExpr As String
        If ObnSiteCode.Checked Then
            Try
                ' CInt rejects text that is not numeric and lands in the Catch; for example, "12"
                ' gives "CDL_CODE=12".
                strExpr = pCODE + "=" + CStr(CInt(TxtFilter.Text))
            Catch ex As Exception
                MsgBox(pCODE & " as an integer value only!")
                ' Clearing the text raises TextChanged again, and that call stops at the empty
                ' check.
                TxtFilter.Text = Nothing
                Exit Sub
            End Try
        Else
            ' For example, typing a%b gives CDL_NAME like '%a[%]b%'.
            strExpr = pNAME + " like '%" + EscapeLikeValue(TxtFilter.Text) + "%'"
        End If
        Dim myDataView As New DataView(MyTable)
        myDataView.RowFilter = strExpr
        DataGridView1.DataSource = myDataView
    End Sub

    ''' <summary>
    ''' Wraps the wildcard and bracket characters in brackets so the DataView LIKE matches them
    ''' literally, and doubles single quotes so they cannot close the string literal.
    ''' </summary>
    Private Function EscapeLikeValue(value As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In value
            Select Case c
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function
End Class
