Public Class TableFunTests
    <Fact>
    Public Sub GetsTheValueOfTheRecordTheCriteriaFind()
        Dim db As DAO.Database = OpenDataFile()
        Assert.Equal("CAlettuce.scn", TableFun.MyGetMDBValue(db, "usepattern", "Scenario", "UsePattern=65"))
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
End Class
