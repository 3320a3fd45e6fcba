Imports System.IO

Public Class SpatialTests
    ''' <summary>
    ''' Reads every row of the query into an array of its field values in field order, so a test can
    ''' index a row and then a column. A query with no rows gives an empty list.
    ''' </summary>
    Private Shared Function Table(db As DAO.Database, sql As String) As List(Of Object())
        Dim rows As New List(Of Object())
        Dim rs As DAO.Recordset = db.OpenRecordset(sql)
        Do Until rs.EOF
            rows.Add(Enumerable.Range(0, rs.Fields.Count).Select(Function(i) rs.Fields(i).Value).ToArray())
            rs.MoveNext()
        Loop
        Return rows
    End Function

    <Fact>
    Public Sub SpatialRunGivesResultsBySectionAndSite()
        ' Start makes a new working folder and makes it the current directory. MTRS.txt and
        ' SITE.txt, read later by bare name, therefore come from this run only.
        Dim form As FrmMain = MainWindow.Start()
        Try
            Dim dbFile As String = Path.Combine(Directory.GetCurrentDirectory(), "Spatial.dat")
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Spatial.dat"), dbFile)
            Dim spatial As FrmRunSpatial = Forms.FrmRunSpatial, map As FrmSiteScenarioMap = Forms.FrmSiteScenarioMap
            Dim asked As String = Nothing
            ' WhileShown only arms a timer, and the map is answered once the run opens it. The
            ' handler records the site name the map asks about and picks scenario 74.
            WhileShown(map, Sub()
                                asked = map.lblSITE_NAME.Text
                                map.cbxScenario.SelectedItem = "(74) CAtomato_WirrigSTD"
                                Press(map.btnOK)
                            End Sub)
            ' Fills the spatial dialog with the copied database, the PUR2017 table and the HUC12
            ' filter setting. It then presses Run on the main form, where the last message box of
            ' the run must read "done!".
            Dim RunSpatial = Sub(filter As Boolean)
                                 WhileShown(spatial, Sub()
                                                         spatial.txtDatabase.Text = dbFile
                                                         spatial.txtPURtable.Text = "PUR2017"
                                                         spatial.chkHUC12filter.Checked = filter
                                                         Press(spatial.btnRunSpatial)
                                                     End Sub)
                                 Using answers As New DialogAnswers()
                                     Press(form.btnRun)
                                     Assert.Equal("done!", answers.Texts.Last())
                                 End Using
                             End Sub
            form.cbxChemname.SelectedItem = "Diuron"
            ' Message boxes raised by choosing the use pattern are answered with their first
            ' button, because no answers are queued.
            Using New DialogAnswers()
                form.cbxHPattern.SelectedItem = "Almonds and stone fruit (orchard)"
            End Using
            form.chkSpatial.Checked = True

            ' With the HUC12 filter only the selected sections and the urban use are simulated.
            RunSpatial(True)
            Assert.Equal("TOMATO, PROCESSING", asked)
            ' Column one of MTRS.txt holds the header, the county code 34, then the sections.
            ' Under the filter only two sections appear.
            Assert.Equal({"MTRS", "34", "M07N03E01", "M12S05E20"}, File.ReadAllLines("MTRS.txt").Select(Function(l) l.Split(","c)(0)))
            Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(dbFile)
            ' The scenario picked in the map is stored as the use pattern of site code 29143.
            Assert.Equal(74, CInt(TableFun.MyGetMDBValue(db, "Scenario_Site", "USEPATTERN", "SITE_CODE=29143")))
            Assert.Equal({"Sacramento", "Salinas"}, Table(db, "select Region from MTRSEEC3 order by MTRS").Select(Function(r) CStr(r(0))))
            db.Close()

            ' Without it, the table of the first run is used again for every section with use.
            RunSpatial(False)
            Dim mtrs() As String = File.ReadAllLines("MTRS.txt")
            Assert.Equal({"MTRS", "34", "M07N03E01", "M07N03E02", "M08N04E15", "M12S05E20", "M12S05E21"}, mtrs.Select(Function(l) l.Split(","c)(0)))
            ' Every line after the header must carry a positive result in its second column.
            Assert.All(mtrs.Skip(1), Sub(l) Assert.True(CDbl(l.Split(","c)(1)) > 0))
            ' One line per section and use pattern, from the water body's summary.
            Dim site() As String = File.ReadAllLines("SITE.txt")
            Assert.Contains(site, Function(l) l.StartsWith("M07N03E01,68,"))
            Assert.Contains(site, Function(l) l.StartsWith("M08N04E15,74,"))

            ' The county's result is shared by its sections in proportion to fpCO/faCO.
            db = New DAO.DBEngine().OpenDatabase(dbFile)
            ' mtrs(1) is the county line "34", so county is the county's own result.
            Dim county As Double = CDbl(mtrs(1).Split(","c)(1))
            Dim result = Table(db, "select MTRS, CW0ub, CW0ag, CW0 from MTRSEEC2 order by MTRS")
            Assert.Equal(5, result.Count)
            ' Row 1 by MTRS order is M07N03E02. Its urban part is the county result scaled by
            ' 0.15/0.2, so a county result of 2 gives 1.5, checked to 4 decimals.
            Assert.Equal(county * 0.15 / 0.2, CDbl(result(1)(1)), 4)
            Assert.Equal(CDbl(mtrs(3).Split(","c)(1)), CDbl(result(1)(2)), 4)
            Assert.Equal(CDbl(result(1)(1)) + CDbl(result(1)(2)), CDbl(result(1)(3)), 4)
            ' Row 4 is M12S05E21, the last section by MTRS order.
            Assert.Equal(0, CDbl(result(4)(1))) ' county 27 has no county-level use
            db.Close()
        Finally
            ' Closing and disposing in Finally means the next Start gets a new default form, even
            ' after a failed assert.
            MainWindow.Close(form)
        End Try
    End Sub
End Class
