''' <summary>
''' Runs a batch spatial exposure workflow over a pesticide-use table held in an Access database
''' opened through DAO. The click handler opens the database and, when raw input is selected,
''' PURProcessing tags each record and aggregates the table. RunSpatial_Main then walks the
''' aggregated rows grouped by MTRS and use pattern. For each group it fills an application array,
''' and RunPRZMVVWM_SITE runs the external models through RegEva_main and adds daily concentrations
''' into a shared CONC array; PrintSITE and PrintMTRS write CSV lines to SITE.txt and MTRS.txt.
''' PURProcessing repoints PURTableName at its "aggr" table, so it must run before RunSpatial_Main.
''' Callers set CHEMNAME_P, APPPath, nDeg and DAYS beforehand.
''' </summary>
Public Class frmRunSpatial
    Dim dbSpatial As DAO.Database
    Dim PURTableName As String
    Public CHEMNAME_P, APPPath As String
    ''' <summary>
    ''' nDeg is the upper bound of the first dimension of CONC and of the per-MTRS statistics; DAYS
    ''' is the count of daily values, indexed 1 to DAYS.
    ''' </summary>
    Public nDeg, DAYS As Integer

    Private Sub btnRunSpatial_Click(sender As Object, e As EventArgs) Handles btnRunSpatial.Click
        Dim dbEngine As DAO.DBEngine
        dbEngine = New DAO.DBEngine
        dbSpatial = dbEngine.OpenDatabase(txtDatabase.Text)
        PURTableName = txtPURtable.Text
        ' Without this step, the table named in txtPURtable must already have the aggregated
        ' columns MTRS, USEPATTERN1, APPLIC_DT1, APPMETH, LBS and COUNTY_CD1.
        If obnRawPUR.Checked Then PURProcessing()
        RunSpatial_Main()
        dbSpatial.Close()
        dbSpatial = Nothing
        MsgBox("done!")
    End Sub

    ''' <summary>
    ''' Builds a 1-based lookup in which row i holds SITE_CODE in column 0 and USEPATTERN in column
    ''' 1, and row 0 stays zero, so the upper bound equals the record count.
    ''' </summary>
    Private Function getSiteScenarioMap() As Integer(,)
        Dim n, i As Integer
        Dim SCENARIO(,) As Integer
        Dim rs As DAO.Recordset
        rs = dbSpatial.OpenRecordset("Scenario_Site", DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' On a dynaset, RecordCount gives the full count only after MoveLast.
        rs.MoveLast()
        n = rs.RecordCount
        ReDim SCENARIO(n, 1)
        i = 0
        rs.MoveFirst()
        Do Until rs.EOF
            i = i + 1
            SCENARIO(i, 0) = rs.Fields("SITE_CODE").Value
            SCENARIO(i, 1) = rs.Fields("USEPATTERN").Value
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing
        getSiteScenarioMap = SCENARIO
    End Function

    Private Sub PURProcessing()
        Dim method, site As Integer
        Dim t As DAO.TableDef
        Dim rs As DAO.Recordset
        Dim Msql As String
        Dim appdate As Date
        Dim SCENARIO(,) As Integer
        Dim nSite, i, scen As Integer

        SCENARIO = getSiteScenarioMap()
        nSite = SCENARIO.GetUpperBound(0)

        'process the Kern write KG output from PUR
        t = dbSpatial.TableDefs(PURTableName)
        ' All three tagging columns are added only when APPMETH is missing.
        If TableFun.IsFieldExist(t, "APPMETH") = False Then
            TableFun.myAddField(t, "APPMETH", DAO.DataTypeEnum.dbInteger, 0, False, False, Nothing)
            TableFun.myAddField(t, "MONTH1", DAO.DataTypeEnum.dbInteger, 0, False, False, Nothing)
            TableFun.myAddField(t, "USEPATTERN", DAO.DataTypeEnum.dbInteger, 0, False, False, Nothing)
        End If
        rs = dbSpatial.OpenRecordset("select * from " & PURTableName & " order by MTRS,APPLIC_DT")
        Do While rs.EOF = False
            ' Aerial rows get code 3, and ground rows are split at RATE 0.3: a RATE of 0.5 gives 1
            ' and 0.1 gives 2. These codes drive the Select Case in RunSpatial_Main.
            If rs.Fields("AER_GND_IND").Value = "A" Then
                method = 3
            Else
                If rs.Fields("RATE").Value >= 0.3 Then
                    method = 1
                Else
                    method = 2
                End If
            End If
            appdate = rs.Fields("APPLIC_DT").Value
            site = rs.Fields("SITE_CODE").Value
            For i = 1 To nSite
                If SCENARIO(i, 0) = site Then
                    scen = SCENARIO(i, 1)
                    Exit For
                End If
            Next
            ' When the loop ends without Exit For, i is nSite + 1. An unmapped site code then asks
            ' frmSiteScenarioMap for a scenario, and the map is reloaded so later rows with that
            ' site are found.
            If i > nSite Then
                scen = frmSiteScenarioMap.FormINI(site, dbSpatial)
                SCENARIO = getSiteScenarioMap()
                nSite = SCENARIO.GetUpperBound(0)
            End If
            rs.Edit()
            rs.Fields("APPMETH").Value = method
            rs.Fields("MONTH1").Value = appdate.Month
            rs.Fields("USEPATTERN").Value = scen
            rs.Update(1)
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing

        ' Rows sharing MTRS, use pattern, date and method are merged, and RATE is recomputed from
        ' the totals: 10 lbs on 4 acres plus 6 lbs on 4 acres gives 16/8 = 2. The 1 suffixes are
        ' the names RunSpatial_Main reads.
        Msql = "SELECT sum(lbs_chm_used) AS LBS, sum(ACRE_TREATED) AS ACRES, MTRS,USEPATTERN as USEPATTERN1,APPLIC_DT as APPLIC_DT1,APPMETH, "
        Msql = Msql & " sum(lbs_chm_used)/sum(ACRE_TREATED) AS RATE,first(COUNTY_CD) as COUNTY_CD1 INTO " & PURTableName & "aggr"
        Msql = Msql & " FROM " & PURTableName
        Msql = Msql & " GROUP BY MTRS,USEPATTERN,APPLIC_DT,APPMETH ORDER BY MTRS,USEPATTERN,APPLIC_DT,APPMETH"
        ' SELECT INTO needs a target that does not exist yet, so an earlier aggr table is dropped
        ' first.
        If TableFun.IsTableExist(dbSpatial, PURTableName & "aggr") Then dbSpatial.Execute("DROP TABLE [" & PURTableName & "aggr]")
        dbSpatial.Execute(Msql)
        PURTableName = PURTableName & "aggr"
    End Sub

    Private Sub PrintSITE(ByVal pWriter As IO.StreamWriter, ByVal MTRS As String, ByVal USEPATTERN As Integer, ByVal totUseKG As Single, ByVal COUNTY_CD As Integer)
        Dim strFrom As String
        Dim myfile As IO.StreamReader
        Dim strInput As String
        Dim strRunf As String, strEros As String, strDrft As String
        Dim i As Integer
        'read rates from drift, runoff and erosion
        strFrom = APPPath & "PL6\VVWM_" & CHEMNAME_P & USEPATTERN & "_Psum.txt"
        myfile = New IO.StreamReader(strFrom)
        For i = 1 To 9 : strInput = myfile.ReadLine() : Next
        strInput = myfile.ReadLine()
        strRunf = strInput.Substring(22, 9)

        For i = 11 To 12 : strInput = myfile.ReadLine() : Next
        strInput = myfile.ReadLine()
        strEros = strInput.Substring(22, 9)

        For i = 14 To 66 : strInput = myfile.ReadLine() : Next
        strInput = myfile.ReadLine()
        ' Each drift value carries a trailing comma, which lets COUNTY_CD be appended directly
        ' when the line is built.
        strDrft = strInput.Substring(38, 10) & ","
        strInput = myfile.ReadLine()
        strDrft = strDrft & strInput.Substring(38, 10) & ","
        strInput = myfile.ReadLine()
        strDrft = strDrft & strInput.Substring(38, 10) & ","
        myfile.Close()
        myfile = Nothing

        strInput = MTRS & "," & USEPATTERN & "," & totUseKG & "," & strRunf & "," & strEros & "," & strDrft & COUNTY_CD
        pWriter.WriteLine(strInput)
        pWriter.Flush()
    End Sub

    ''' <summary>
    ''' For each index 0 to nDeg, copies the two daily series in CONC columns 0 and 1 into 1-based
    ''' arrays. SysFun reduces each series to a 1-in-10-year statistic and two formatted values are
    ''' written per index. With nDeg 0 the line matches the four-column header.
    ''' </summary>
    Private Sub PrintMTRS(ByVal CONC(,,) As Single, ByVal pWriter As IO.StreamWriter, ByVal MTRS As String, ByVal COUNTY_CD As Integer)
        Dim i, j As Integer
        Dim strOutput As String
        Dim tmparray1(), tmparray2() As Double
        Dim stats_mtrs(,) As Double

        strOutput = MTRS
        ' Element 0 of these arrays is never filled and stays zero.
        ReDim tmparray1(DAYS)
        ReDim tmparray2(DAYS)
        ReDim stats_mtrs(nDeg, 1)
        For i = 0 To nDeg
            For j = 1 To DAYS
                tmparray1(j) = CONC(i, j, 0)
                tmparray2(j) = CONC(i, j, 1)
            Next
            stats_mtrs(i, 0) = SysFun.STAT_1in10year(tmparray1, DAYS)
            stats_mtrs(i, 1) = SysFun.STAT_1in10year(tmparray2, DAYS)
            strOutput = strOutput & "," & SysFun.FS(stats_mtrs(i, 0), 10, 4, 2, True) & "," & SysFun.FS(stats_mtrs(i, 1), 10, 4, 2, True)
        Next
        strOutput = strOutput & "," & COUNTY_CD
        pWriter.WriteLine(strOutput)
        pWriter.Flush()
    End Sub

    Private Sub RunSpatial_Main()
        Dim nHead As Integer
        Dim strSQL, CurMTRS, NextMTRS As String
        Dim ws As DAO.Recordset
        Dim writerMTRS As IO.StreamWriter
        Dim writerSITE As IO.StreamWriter
        Dim appData(,) As Single
        Dim CONC(,,) As Single
        Dim pattern, iDeg, maxDeg, USEPATTERN, Cur_SITE, COUNTY_CD As Integer
        Dim appTime1, zeroTime As DateTime
        Dim AREAKM2 As Single
        Dim Rate As Single
        Dim applKG As Single, TotapplKG As Single
        Dim effic As Single, DA As Single
        Dim RunfIndex As Integer

        'Here are the arrays that you will use to set them
        ' Application Array
        ' 1  STARTDAY
        ' 2  STARTMON
        ' 3  APPINT Application interval (used for multiple applications)
        ' 4  Application Mode
        ' 5  Application Method
        ' 6  RATE (lbs/acre)
        ' 7  EFF Efficiency of Spray Application
        ' 8  frac_total
        ' 9  DRFT Fraction of Application affected by Drift
        ' 10 STARTJulian

        strSQL = "select * from " & PURTableName & " order by MTRS,USEPATTERN1,APPLIC_DT1,APPMETH"
        ' The control-break loop below relies on this order, which keeps each MTRS and use-pattern
        ' group contiguous.
        ws = dbSpatial.OpenRecordset(strSQL)
        ' Resumes processing at the first row whose MTRS equals txtMTRS0; rows before it are
        ' skipped.
        If chkMTRS0.Checked Then
            NextMTRS = txtMTRS0.Text
            Do While ws.EOF = False
                If ws.Fields("MTRS").Value = NextMTRS Then Exit Do
                ws.MoveNext()
            Loop
        End If

        nHead = 10
        ' Rows 1 to 200 buffer the current group's applications in the columns listed above; row 0
        ' is unused.
        ReDim appData(200, nHead)
        iDeg = 0
        maxDeg = nDeg
        ' iDeg is zero here, so only the parent-compound slice of CONC is filled.
        ReDim CONC(maxDeg, DAYS, 1)
        Array.Clear(CONC, 0, CONC.Length)
        writerMTRS = New IO.StreamWriter(APPPath & "MTRS.txt", False)
        writerMTRS.WriteLine("MTRS,CW01,CW11,COUNTY_CD")
        writerSITE = New IO.StreamWriter(APPPath & "SITE.txt", False)
        writerSITE.WriteLine("MTRS,PATTERN,USEKG,RUNF,EROD,DRFT,CW1,CW21,COUNTY_CD")
        ' Group state is seeded from the first row, so the first pass through the loop does not
        ' flush an empty group.
        CurMTRS = ws.Fields("MTRS").Value
        Cur_SITE = ws.Fields("USEPATTERN1").Value
        COUNTY_CD = ws.Fields("COUNTY_CD1").Value
        AREAKM2 = TableFun.myGetMDBValue(dbSpatial, "MTRS", "AREAKM2", "MTRS='" & CurMTRS.Replace("'", "''") & "'")
        RunfIndex = 0
        TotapplKG = 0
        Do While ws.EOF = False
            NextMTRS = ws.Fields("MTRS").Value
            USEPATTERN = ws.Fields("USEPATTERN1").Value
            ' A change in MTRS or use pattern runs the models for the buffered group and writes
            ' its SITE line using the previous group's values. CONC is not cleared here, so within
            ' one MTRS it accumulates across use patterns.
            If NextMTRS <> CurMTRS Or USEPATTERN <> Cur_SITE Then
                RunPRZMVVWM_SITE(CONC, iDeg, Cur_SITE, appData, RunfIndex)
                PrintSITE(writerSITE, CurMTRS, Cur_SITE, TotapplKG, COUNTY_CD)
                Cur_SITE = USEPATTERN
                RunfIndex = 0 : TotapplKG = 0

                ' The MTRS line is written and CONC is cleared only when MTRS changes; area and
                ' county are refreshed from the new row.
                If NextMTRS <> CurMTRS Then
                    'Print out results for the MTRS
                    PrintMTRS(CONC, writerMTRS, CurMTRS, COUNTY_CD)
                    'zero out everything
                    CurMTRS = NextMTRS
                    AREAKM2 = TableFun.myGetMDBValue(dbSpatial, "MTRS", "AREAKM2", "MTRS='" & CurMTRS.Replace("'", "''") & "'")
                    COUNTY_CD = ws.Fields("COUNTY_CD1").Value
                    Array.Clear(CONC, 0, CONC.Length)
                End If
            End If
            ' The current row is appended after any flush, so it starts or extends the new group.
            RunfIndex = RunfIndex + 1
            appTime1 = CDate(ws.Fields("APPLIC_DT1").Value)
            appData(RunfIndex, 1) = appTime1.Day
            appData(RunfIndex, 2) = appTime1.Month
            ' February 29 is stored as March 1 (day 1, month 3), while column 10 keeps the true
            ' day of year.
            If appData(RunfIndex, 2) = 2 And appData(RunfIndex, 1) = 29 Then
                appData(RunfIndex, 1) = 1
                appData(RunfIndex, 2) = 3
            End If
            zeroTime = New Date(appTime1.Year, 1, 1)
            ' Gives a 1-based day of year: January 1 is 1, and February 1 is 32.
            appData(RunfIndex, 10) = DateDiff(DateInterval.Day, zeroTime, appTime1) + 1
            ' A code outside 1 to 3 leaves pattern, effic and DA as they were set for the previous
            ' row.
            Select Case CInt(ws.Fields("APPMETH").Value)
                Case 1
                    pattern = 1 : effic = 1.0 : DA = 0
                Case 2
                    pattern = 2 : effic = 0.99 : DA = 0.0267
                Case 3
                    pattern = 2 : effic = 0.95 : DA = 0.0385
            End Select

            appData(RunfIndex, 4) = pattern
            appData(RunfIndex, 7) = effic
            appData(RunfIndex, 9) = DA
            appData(RunfIndex, 5) = 4

            applKG = CSng(ws.Fields("LBS").Value)
            ' Spreads the pounds over the whole MTRS area: 100 LBS on 1 km2 gives 100 / 247.105 *
            ' 1.121, about 0.454.
            Rate = CSng(applKG / (AREAKM2 * 247.105) * 1.121)
            ' Accumulates LBS times 0.4536 for PrintSITE; 100 LBS adds 45.36.
            TotapplKG = TotapplKG + applKG * 0.4536
            appData(RunfIndex, 6) = Rate
            appData(RunfIndex, 8) = 0
            ws.MoveNext()
        Loop

        ' The last group never meets a following row that would trigger the break, so it is
        ' flushed here.
        RunPRZMVVWM_SITE(CONC, iDeg, Cur_SITE, appData, RunfIndex)
        PrintSITE(writerSITE, CurMTRS, Cur_SITE, TotapplKG, COUNTY_CD)
        PrintMTRS(CONC, writerMTRS, CurMTRS, COUNTY_CD)
        ws.Close()
        ws = Nothing
        writerMTRS.Close()
        writerMTRS = Nothing
        writerSITE.Close()
        writerSITE = Nothing
    End Sub

    ''' <summary>
    ''' Runs both models for one use pattern and adds the resulting daily series into CONC, which is
    ''' passed ByRef so the sums persist across calls.
    ''' </summary>
    Private Sub RunPRZMVVWM_SITE(ByRef CONC(,,) As Single, ByVal iDeg As Integer, ByVal USEPATTERN As Integer, ByVal AppData(,) As Single, ByVal totapps As Integer)
        Dim AppType, ntoxCOMP As String
        Dim AreaFact As Single
        Dim PstrPRZM, DstrPRZM As String
        Dim ASCI(,,) As Double, PRZM(,) As Double, DEG(,) As Double
        Dim i, j As Integer

        AppType = Nothing
        AreaFact = 1
        ' Reads the Scenario field of the usePattern table for this pattern.
        ntoxCOMP = TableFun.myGetMDBValue(dbSpatial, "usePattern", "Scenario", "UsePattern=" & USEPATTERN)
        PstrPRZM = APPPath & "PL6\VVWM_" & CHEMNAME_P & USEPATTERN & "_Pday.txt"
        DstrPRZM = APPPath & "PL6\VVWM_" & CHEMNAME_P & USEPATTERN & "_Dday.txt"

        ' These settings are placed on RegEva_main before writePRZMINP is called.
        RegEva_main.UseApps = totapps
        RegEva_main.UsePattern = USEPATTERN
        RegEva_main.writePRZMINP(ntoxCOMP, AppType, AreaFact, AppData, iDeg, False)

        SysFun.myDeleteFile2(APPPath & "PL6\PRZM5.ZTS")
        ' The working directory points to PL6 only while Shell waits for the model to exit, and is
        ' then restored.
        My.Computer.FileSystem.CurrentDirectory = APPPath & "PL6\"
        Shell(RegEva_main.exePRZM, AppWinStyle.Hide, True)
        My.Computer.FileSystem.CurrentDirectory = APPPath
        ' Old daily files are removed before RunVVWM, so the files read below come from this run.
        SysFun.myDeleteFile2(PstrPRZM)
        If iDeg > 0 Then SysFun.myDeleteFile2(DstrPRZM)

        RegEva_main.RunVVWM(ntoxCOMP, AppType, AreaFact, AppData, iDeg, RegEva_main.cbxReceivingWaterScenario.SelectedItem.ToString)
        ReDim PRZM(DAYS, 1)
        ReDim DEG(DAYS, 1)
        ReDim ASCI(1, DAYS, 1)
        ' The arrays returned by ReadVVWMDaily replace those just allocated.
        PRZM = SysFun.ReadVVWMDaily(PstrPRZM, 0, DAYS)
        If nDeg > 0 Then DEG = SysFun.ReadVVWMDaily(DstrPRZM, 0, DAYS)
        Array.Clear(ASCI, 0, ASCI.Length)
        For i = 1 To DAYS
            ASCI(0, i, 0) = PRZM(i, 0)
            ASCI(0, i, 1) = PRZM(i, 1)

            If nDeg > 0 Then
                ASCI(1, i, 0) = DEG(i, 0)
                ASCI(1, i, 1) = DEG(i, 1)
            End If
        Next

        ' With iDeg 0, which RunSpatial_Main always passes, only slice 0 grows. For example, two
        ' patterns giving 1.0 and 0.5 on day j leave 1.5 there.
        For j = 1 To DAYS
            If iDeg < 2 Then
                CONC(0, j, 0) = CONC(0, j, 0) + ASCI(0, j, 0)
                CONC(0, j, 1) = CONC(0, j, 1) + ASCI(0, j, 1)
            End If
            If iDeg > 0 Then
                CONC(iDeg, j, 0) = CONC(iDeg, j, 0) + ASCI(1, j, 0)
                CONC(iDeg, j, 1) = CONC(iDeg, j, 1) + ASCI(1, j, 1)
            End If
        Next
    End Sub
End Class
