''' <summary>
''' Reads one field value from a DAO table, adds fields and a primary-key index to a table
''' definition, checks case-insensitively whether a table or field exists, and loads a CSV file into
''' a table through the Jet text driver. The import uses the table check to drop an old table before
''' recreating it, and the database-level field check hands off to the table-definition overload.
''' </summary>
Module TableFun

    Function MyGetMDBValue(dbase As DAO.Database, TableName As String, FieldName As String, Optional strSQL As String = Nothing) As Object
        Dim rst As DAO.Recordset
        rst = dbase.OpenRecordset(TableName, DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' Without criteria, the value comes from the record that is current when the dynaset
        ' opens.
        If strSQL Is Nothing = False Then
            rst.FindFirst(strSQL)
            ' On no match the user sees a message box, the result is Nothing, and the recordset is
            ' still closed.
            If rst.NoMatch Then
                MsgBox("NoMatch for the SQL: " & strSQL)
                MyGetMDBValue = Nothing
                rst.Close()
                Exit Function
            End If
        End If
        MyGetMDBValue = rst.Fields(FieldName).Value
        rst.Close()
    End Function

#Region "Creation or Modification of Table"
    Sub MyAddField(pDAOTable As DAO.TableDef, FieldName As String, FieldType As DAO.DataTypeEnum, Optional FieldSize As Integer = 0, Optional PrimaryKey As Boolean = False, Optional AutoNumber As Boolean = False, Optional DefaultValue As Object = Nothing)
        Dim pDAOField As DAO.Field
        Dim pDAOIndex As DAO.Index
        ' A size of 0 means no size is passed.
        If FieldSize = 0 Then
            pDAOField = pDAOTable.CreateField(FieldName, FieldType)
        Else
            pDAOField = pDAOTable.CreateField(FieldName, FieldType, FieldSize)
        End If

        If FieldType = DAO.DataTypeEnum.dbText Then pDAOField.AllowZeroLength = True

        ' Numbers are stored as they are, and strings are wrapped in double quotes (abc becomes
        ' "abc"). Nothing or any other type sets no default.
        If TypeOf DefaultValue Is Double Or TypeOf DefaultValue Is Integer Then
            pDAOField.DefaultValue = DefaultValue
        ElseIf TypeOf DefaultValue Is String Then
            pDAOField.DefaultValue = """" + DefaultValue + """"
        End If

        If FieldType = DAO.DataTypeEnum.dbGUID Then
            pDAOField.Attributes = 8192
            pDAOField.Properties("DefaultValue").Value = "GenGUID()"
        End If


        ' This assignment replaces any attributes set above.
        If AutoNumber Then pDAOField.Attributes = DAO.FieldAttributeEnum.dbAutoIncrField
        pDAOTable.Fields.Append(pDAOField)

        If PrimaryKey Then
            ' The index is always named PrimaryKey and covers only this field.
            pDAOIndex = pDAOTable.CreateIndex("PrimaryKey")
            pDAOField = pDAOIndex.CreateField(FieldName, FieldType)
            pDAOIndex.Fields.Append(pDAOField)
            pDAOIndex.Primary = True
            pDAOTable.Indexes.Append(pDAOIndex)
        End If
    End Sub
#End Region

#Region "Inquire if Table or Field Exist"
    Function IsTableExist(dbase As DAO.Database, TableName As String) As Boolean
        Dim i As Integer
        IsTableExist = False
        For i = 0 To dbase.TableDefs.Count - 1
            If UCase(dbase.TableDefs(i).Name) = UCase(TableName) Then
                IsTableExist = True
                Exit For
            End If
        Next
    End Function

    Function IsFieldExist(dbase As DAO.Database, TableName As String, FieldName As String) As Boolean
        Dim pTableDef As DAO.TableDef
        ' The table must exist for this lookup, so check it with IsTableExist first.
        pTableDef = dbase.TableDefs(TableName)
        IsFieldExist = IsFieldExist(pTableDef, FieldName)
    End Function

    Function IsFieldExist(pTableDef As DAO.TableDef, FieldName As String) As Boolean
        Dim i As Integer
        IsFieldExist = False
        For i = 0 To pTableDef.Fields.Count - 1
            If UCase(pTableDef.Fields(i).Name) = UCase(FieldName) Then
                IsFieldExist = True
                Exit For
            End If
        Next
    End Function
#End Region

#Region "Import Tables from CSV"
    Sub MyImportTablefromCVS(dbase As DAO.Database, TableName As String, blnNewTable As Boolean, FilePath As String, FileNameWOextension As String, Extension As String)
        Dim strSQL As String
        ' SELECT INTO creates the table, so an existing table of that name is dropped first.
        If blnNewTable Then
            If IsTableExist(dbase, TableName) Then
                dbase.Execute("DROP TABLE " & TableName)
            End If
            ' FilePath is the folder, the first row gives the column names, and # stands for the
            ' dot, so data and csv become [data#csv].
            strSQL = "SELECT * INTO " & TableName & " FROM [Text;HDR=Yes;Database=" & FilePath & ";].[" & FileNameWOextension & "#" & Extension & "]"
        Else
            ' In append mode the table must already exist.
            strSQL = "INSERT INTO " & TableName & " SELECT * FROM [Text;HDR=Yes;Database=" & FilePath & ";].[" & FileNameWOextension & "#" & Extension & "]"
        End If
        dbase.Execute(strSQL)
    End Sub
#End Region

End Module
