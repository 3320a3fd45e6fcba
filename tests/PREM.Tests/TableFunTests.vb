''' <summary>
''' Tests the TableFun helpers on a fresh copy of the data file, opened by each test so added fields
''' and tables stay in that copy. The helpers covered read one value by table, field and optional
''' criteria, and check that tables and fields exist whatever their case. They also add fields with
''' defaults and import a comma-separated text file as a table.
''' </summary>
Public Class TableFunTests
    <Fact>
    Public Sub GetsTheValueOfTheRecordTheCriteriaFind()
        Dim db As DAO.Database = OpenDataFile()
        Assert.Equal("CAlettuce.scn", TableFun.MyGetMDBValue(db, "usepattern", "Scenario", "UsePattern=65"))
        ' The criteria is SQL where-text. The lower-case 'rice paddy' finds the record stored as
        ' "Rice Paddy".
        Assert.Equal("Rice Paddy", TableFun.MyGetMDBValue(db, "receivingwater", "scenarioname", "scenarioname='rice paddy'"))
        ' Without criteria the first record answers.
        Assert.Equal("USEPA pond", TableFun.MyGetMDBValue(db, "receivingwater", "scenarioname"))
        db.Close()
    End Sub

    <Fact>
    Public Sub FindsTablesAndFieldsWithoutCase()
        Dim db As DAO.Database = OpenDataFile()
        Assert.True(TableFun.IsTableExist(db, "CHEMPROP"))
        Assert.False(TableFun.IsTableExist(db, "MTRSEEC1"))
        Assert.True(TableFun.IsFieldExist(db, "receivingwater", "fhl"))
        Assert.False(TableFun.IsFieldExist(db, "receivingwater", "APPMETH"))
        db.Close()
    End Sub

    <Fact>
    Public Sub AddedFieldsTakeValues()
        Dim db As DAO.Database = OpenDataFile()
        Dim tDef As DAO.TableDef = db.TableDefs("usepattern")
        ' A size of 0 and a Nothing default go with the integer field. The text field gets size 50
        ' and the default "none".
        TableFun.MyAddField(tDef, "APPMETH", DAO.DataTypeEnum.dbInteger, 0, False, False, Nothing)
        TableFun.MyAddField(tDef, "Note", DAO.DataTypeEnum.dbText, 50, False, False, "none")
        Assert.True(TableFun.IsFieldExist(db, "usepattern", "APPMETH"))
        ' A string default is written as a text default, not an expression.
        Assert.Equal("none", TableFun.MyGetMDBValue(db, "usepattern", "Note", "UsePattern=40"))

        Dim rs As DAO.Recordset = db.OpenRecordset("Select * from usepattern order by UsePattern")
        rs.Edit()
        rs.Fields("APPMETH").Value = 2
        rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        rs.Close()
        Assert.Equal(2, CInt(TableFun.MyGetMDBValue(db, "usepattern", "APPMETH", "UsePattern=1")))
        db.Close()
    End Sub

    <Fact>
    Public Sub ImportsATextFileAsATable()
        Dim db As DAO.Database = OpenDataFile()
        Dim folder As String = IO.Path.GetTempPath()
        ' The header row gives the field names. The values carry leading spaces and exponent
        ' notation.
        IO.File.WriteAllLines(IO.Path.Combine(folder, "MTRS.txt"), {"MTRS,CW01,COUNTY_CD", "34, 1.5E-01,34", "M07N03E01, 2.0E+00,34"})
        ' The folder is passed with a trailing backslash, and the file name and extension are
        ' passed apart.
        TableFun.MyImportTablefromCVS(db, "MTRSEEC", True, folder & "\", "MTRS", "txt")
        ' Imported again, the old table is replaced; numbers stay numbers and codes stay text.
        TableFun.MyImportTablefromCVS(db, "MTRSEEC", True, folder & "\", "MTRS", "txt")
        ' CW01 * 2 and COUNTY_CD = 34 only work if those columns were imported as numbers.
        ' Ordering by CW01 puts the 0.15 row first, and 0.15 * 2 = 0.3.
        Dim rs As DAO.Recordset = db.OpenRecordset("select MTRS, CW01 * 2 as twice from MTRSEEC where COUNTY_CD = 34 order by CW01")
        Assert.Equal("34", rs("MTRS").Value)
        Assert.Equal(0.3, CDbl(rs("twice").Value), 6)
        ' DAO counts only the records visited, so MoveLast comes before RecordCount. Two rows show
        ' the second import replaced the table rather than appending to it.
        rs.MoveLast()
        Assert.Equal(2, rs.RecordCount)
        db.Close()
    End Sub
End Class
