' Turns pesticide-use records in a DAO database into per-location surface-water concentrations and
' then spreads them over whole counties. The run button opens the database and builds an
' aggregated use table (PURProcessing), or reuses one already there. It can narrow that table by
' region (HUC12filter), run the model once for each location and use-pattern group
' (RunSpatial_Main writes MTRS.txt and SITE.txt), and finally build the MTRSEEC tables
' (MTRSEEC_Aggregate). These steps share the open database in dbSpatial and the current use-table
' name in PURTableName, which each step may replace, so they must run in this order.
Imports DAO
Imports System.IO

Public Class FrmRunSpatial

    ''' <summary>
    ''' Open only while BtnRunSpatial_Click runs; the Finally block there closes it and sets it to
    ''' Nothing.
    ''' </summary>
    Dim dbSpatial As Database
    ''' <summary>
    ''' Name of the use table the next step reads. PURProcessing and HUC12filter each replace it
    ''' with the name of the table they created.
    ''' </summary>
    Dim PURTableName As String
    Friend APPPath As String
    Dim BINPath As String
    Dim exePRZM As String
    Friend CHEMNAME_P As String
    Friend nDeg As Integer
    Friend DAYS As Integer

    ''' <summary>
    ''' Stores the run settings before the form is shown modally, so every handler that runs while
    ''' the dialog is open sees them. BINPath is built by plain concatenation, so APPPath must
    ''' already end with a path separator.
    ''' </summary>
    Public Sub Load_Form(APPPath2 As String, exePRZM2 As String, CHEMNAME_P2 As String, nDeg2 As Integer, DAYS2 As Integer)

        APPPath = APPPath2
        exePRZM = exePRZM2
        CHEMNAME_P = CHEMNAME_P2
        nDeg = nDeg2
        DAYS = DAYS2
        BINPath = APPPath & "bin\"

        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' The button stays disabled for the whole run because RunSpatial_Main calls
    ''' Application.DoEvents, which would otherwise let a second click start a run on the same
    ''' database.
    ''' </summary>
    Private Sub BtnRunSpatial_Click(sender As Object, e As EventArgs) Handles btnRunSpatial.Click

        btnRunSpatial.Enabled = False

        Dim dbe As DBEngine = New DBEngine()
        Try
        dbSpatial = dbe.OpenDatabase(txtDatabase.Text)

        PURTableName = txtPURtable.Text
        Dim CreatePURTable As Boolean = True
        ' The expected name follows the suffixes the later steps add: PURProcessing appends
        ' "aggr", and HUC12filter then appends "1". For example, IMI becomes IMIaggr, or IMIaggr1
        ' when the filter is on.
        Dim PURTableNameAggr As String = PURTableName & "aggr"
        If (chkHUC12filter.Checked) Then PURTableNameAggr = PURTableNameAggr & "1"

        If (TableFun.IsTableExist(dbSpatial, PURTableNameAggr)) Then
            Dim Message As String
            Message = "Found a table named [" & PURTableNameAggr & "]. Use this table for modeling?"
            If (MsgBox(Message, MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                PURTableName = PURTableNameAggr
                CreatePURTable = False
            End If
        End If

        ' Only when no existing table was accepted; PURProcessing then points PURTableName at the
        ' new aggregated table.
        If (CreatePURTable) Then PURProcessing()

        ' Runs after the table choice above, so the region filter is applied to whichever table
        ' was chosen or built.
        If (chkHUC12filter.Checked) Then HUC12filter()

        ' When checked, the model run is skipped and only the county aggregation below runs, using
        ' the MTRS.txt left by an earlier run.
        If (ChkLoad.Checked) Then
        Else
            RunSpatial_Main()
        End If

        MTRSEEC_Aggregate()

        Finally
            ' Runs even when a step throws, so the database is closed and the button comes back.
            ' The status reset and "done!" message after End Try are reached only on success.
            If (dbSpatial IsNot Nothing) Then dbSpatial.Close()
            dbSpatial = Nothing
            btnRunSpatial.Enabled = True
        End Try
        lblStatus.Text = "Idle"
        pgbSITE.Value = 0
        MsgBox("done!")

    End Sub

    ''' <summary>
    ''' Reads the per-location results back from MTRS.txt into MTRSEEC. Every location of each
    ''' county listed there is then given a share of that county's concentration, weighted by its
    ''' fub column (fpCO/faCO in table MTRS). That share is added to the location's own result in
    ''' MTRSEEC2, or MTRSEEC3 when the region filter is on.
    ''' </summary>
    Private Sub MTRSEEC_Aggregate()

        'Create a table for CW values for the entire model domain
        'Through spatially aggregation
        TableFun.MyImportTablefromCVS(dbSpatial, "MTRSEEC", True, APPPath, "MTRS", "txt")

        ' One row per county. A result row keyed by county instead of by location is recognized
        ' below only when it is the FIRST row of its county group.
        Dim rs As Recordset = dbSpatial.OpenRecordset("select DISTINCT(COUNTY_CD), FIRST(MTRS) as MTRS1," &
            "FIRST(CW01) as CW01t,FIRST(CW11) as CW11t from MTRSEEC group by COUNTY_CD")

        ' Indexed directly by county code, so codes must lie from 0 to 58; a larger code throws.
        ' Counties without a county-level row keep 0.
        Dim CW(58, 1) As Double
        Dim fub As Double
        Dim COUNTY_List As String = "COUNTY_CD in ("
        Dim SQL As String
        Dim COUNTY_CD As Integer
        Dim HasCW As Boolean = False

        Do Until rs.EOF

            COUNTY_CD = CInt(rs.Fields("COUNTY_CD").Value)
            COUNTY_List = COUNTY_List & CStr(COUNTY_CD) & ","
            ' PURProcessing writes the county code into MTRS for county-level use, and a code of
            ' 58 or less has at most two characters. For example, MTRS "5" is a county row, while
            ' a full location key is longer.
            If (rs.Fields("MTRS1").Value.ToString.Length < 3) Then
                'This MTRS is not zipped and is an unique value
                CW(COUNTY_CD, 0) = rs.Fields("CW01t").Value
                CW(COUNTY_CD, 1) = rs.Fields("CW11t").Value
                HasCW = True
            End If

            rs.MoveNext()

        Loop
        rs.Close()

        ' Replaces the trailing comma with the closing bracket. For example, "COUNTY_CD in (3,7,"
        ' becomes "COUNTY_CD in (3,7)".
        COUNTY_List = COUNTY_List.Substring(0, COUNTY_List.Length - 1) & ")"

        If (TableFun.IsTableExist(dbSpatial, "MTRSEEC1")) Then
            dbSpatial.Execute("DROP TABLE MTRSEEC1")
        End If

        ' The CW01 and CW11 columns start at 0 so that locations in counties without county-level
        ' use add nothing in MTRSEEC2.
        SQL = "select ID,MTRS,COUNTY_CD,FROM_NODE,faHUC,fpCO/faCO as fub,cdbl(0) as CW01,cdbl(0) as CW11 "
        SQL = SQL & "into MTRSEEC1 from MTRS where " & COUNTY_List
        dbSpatial.Execute(SQL)

        If (HasCW) Then
            rs = dbSpatial.OpenRecordset("MTRSEEC1", RecordsetTypeEnum.dbOpenDynaset)
            Do Until rs.EOF
                COUNTY_CD = CInt(rs.Fields("COUNTY_CD").Value)
                ' A zero county value leaves the row's zeros unchanged. Example: county CW01 = 2.0
                ' and fub = 0.25 give CW01 = 0.5 for that location.
                If (CW(COUNTY_CD, 0) > 0) Then
                    fub = rs.Fields("fub").Value
                    rs.Edit()
                    rs.Fields("CW01").Value = CW(COUNTY_CD, 0) * fub
                    rs.Fields("CW11").Value = CW(COUNTY_CD, 1) * fub
                    rs.Update(UpdateTypeEnum.dbUpdateRegular, False)
                End If
                rs.MoveNext()
            Loop

        End If

        ' The left join keeps every location of the listed counties; those with no result of their
        ' own get 0 through iif. Totals are CW0 = CW0ub + CW0ag and CW1 = CW1ub + CW1ag.
        SQL = "select MTRSEEC1.ID,MTRSEEC1.MTRS,MTRSEEC1.COUNTY_CD,MTRSEEC1.FROM_NODE,MTRSEEC1.faHUC,"
        SQL = SQL & "MTRSEEC1.CW01 as CW0ub,MTRSEEC1.CW11 as CW1ub,iif(MTRSEEC.CW01 is NULL,0,MTRSEEC.CW01) as CW0ag,"
        SQL = SQL & "iif(MTRSEEC.CW11 is NULL,0,MTRSEEC.CW11) as CW1ag,"
        SQL = SQL & "(MTRSEEC1.CW01+iif(MTRSEEC.CW01 is NULL,0,MTRSEEC.CW01)) as CW0,"
        SQL = SQL & "(MTRSEEC1.CW11+iif(MTRSEEC.CW11 is NULL,0,MTRSEEC.CW11)) as CW1 "
        SQL = SQL & "into MTRSEEC2 from MTRSEEC1 left join MTRSEEC on MTRSEEC1.MTRS=MTRSEEC.MTRS"
        If (TableFun.IsTableExist(dbSpatial, "MTRSEEC2")) Then
            dbSpatial.Execute("DROP TABLE MTRSEEC2")
        End If
        dbSpatial.Execute(SQL)

        ' Without the filter, MTRSEEC2 is the final table and is kept.
        If (Not chkHUC12filter.Checked) Then Exit Sub

        'Apply the regional filters (same as the main procedure)
        SQL = "SELECT MTRSEEC2.*, HUC12filter.Region INTO MTRSEEC3 "
        ' The inner join drops locations whose FROM_NODE is absent from HUC12filter and adds their
        ' Region; MTRSEEC2 is then dropped as an intermediate.
        SQL = SQL & "FROM MTRSEEC2 INNER JOIN HUC12filter ON MTRSEEC2.FROM_NODE = HUC12filter.FROM_NODE"
        If (TableFun.IsTableExist(dbSpatial, "MTRSEEC3")) Then
            dbSpatial.Execute("DROP TABLE MTRSEEC3")
        End If
        dbSpatial.Execute(SQL)
        dbSpatial.Execute("DROP TABLE MTRSEEC2")

    End Sub

    ''' <summary>
    ''' Keeps only use rows whose location's FROM_NODE appears in HUC12filter. Rows with use pattern
    ''' 50, 51 or 52 are kept wherever they lie.
    ''' </summary>
    Private Sub HUC12filter()

        'Apply the HUC12filter to the PURT (our case, IMIagub2017)

        Dim PURTableName1 As String = PURTableName & "1"
        If (TableFun.IsTableExist(dbSpatial, PURTableName1)) Then
            dbSpatial.Execute("drop table " & PURTableName1)
        End If

        Dim SQL As String
        ' UNION, unlike UNION ALL, also removes duplicate rows, so a pattern 50–52 row that also
        ' passes the join appears once.
        SQL = "select * into " & PURTableName1 & " from("
        SQL = SQL & "select " & PURTableName & ".* from ("
        SQL = SQL & PURTableName & " INNER JOIN MTRS on " & PURTableName & ".MTRS = MTRS.MTRS) "
        SQL = SQL & "INNER JOIN HUC12filter On MTRS.FROM_NODE = HUC12filter.FROM_NODE "
        SQL = SQL & "union select * from " & PURTableName & " where USEPATTERN in (50,51,52))"

        dbSpatial.Execute(SQL)
        ' RunSpatial_Main and later steps now read the filtered table.
        PURTableName = PURTableName1

    End Sub

    ''' <summary>
    ''' Returns a table with rows 1..RecordCount, where column 0 is SITE_CODE and column 1 is
    ''' USEPATTERN; row 0 is unused. Callers scan from 1 to GetUpperBound(0).
    ''' </summary>
    Private Function GetSiteScenarioMap() As Integer(,)

        Dim rs As Recordset = dbSpatial.OpenRecordset("Scenario_Site", RecordsetTypeEnum.dbOpenDynaset)
        ' A DAO dynaset's RecordCount counts only the records visited so far, so the cursor moves
        ' to the end first to get the full count.
        rs.MoveLast()
        Dim RecordCount = rs.RecordCount
        Dim SiteScenarioMap(RecordCount, 1) As Integer
        Dim i As Integer
        i = 0

        rs.MoveFirst()
        Do
            If (rs.EOF) Then Exit Do
            i = i + 1
            SiteScenarioMap(i, 0) = rs.Fields("SITE_CODE").Value
            SiteScenarioMap(i, 1) = rs.Fields("USEPATTERN").Value
            rs.MoveNext()
        Loop
        rs.Close()
        GetSiteScenarioMap = SiteScenarioMap

    End Function

    ''' <summary>
    ''' Copies the use table into temp with area columns, then sets use pattern, application method
    ''' and per-area rate on each row. Rows are summed into the "aggr" table, which RunSpatial_Main
    ''' reads. Rows that end with USEPATTERN still -1 are excluded from the sum.
    ''' </summary>
    Private Sub PURProcessing()

        'Crete a new table with APPMETH, USEPATTERN etc. for spatially explicit runs

        'Step 1. Create a table with USEPATTERN, APPMETH for each Scenario
        Dim SiteScenarioMap(,) As Integer
        SiteScenarioMap = GetSiteScenarioMap()
        Dim RecordCount As Integer
        RecordCount = SiteScenarioMap.GetUpperBound(0)

        'Add MTRSKM2 from MTRS
        Dim SQL As String
        ' APPMETH, USEPATTERN and RATE are placeholder columns that the loop below fills. A
        ' USEPATTERN of -1 marks rows the loop never updates.
        SQL = "SELECT " & PURTableName & ".*, MTRS.MTRSKM2, COUNTY.COKM2, 1 AS APPMETH, -1 AS USEPATTERN, cdbl(0) AS RATE "
        SQL = SQL & "INTO temp FROM ("
        SQL = SQL & PURTableName & " LEFT JOIN MTRS ON " & PURTableName & ".MTRS = MTRS.MTRS) LEFT JOIN COUNTY ON "
        SQL = SQL & "cint(" & PURTableName & ".COUNTY_CD) = COUNTY.COUNTY_CD"
        If (TableFun.IsTableExist(dbSpatial, "temp")) Then
            dbSpatial.Execute("DROP TABLE temp")
        End If
        dbSpatial.Execute(SQL)

        Dim rs As Recordset = dbSpatial.OpenRecordset("temp", RecordsetTypeEnum.dbOpenDynaset)

        Dim SITE_CODE As Integer
        Dim APPMETH As Integer
        Dim i As Integer
        Dim UsePattern As Integer
        Dim APPLIC_DT As Date
        Dim RATE As Single
        Dim LBS_CHM_USED As Single
        Dim COKM2 As Single
        Dim AgRnd As New Random()
        Dim nDays As Integer

        Do Until rs.EOF

            SITE_CODE = rs.Fields("SITE_CODE").Value

            'Loop through the Relation to inspect which UsePattern (scenario) is related to this SITE_CODE
            For i = 1 To RecordCount
                If (SiteScenarioMap(i, 0) = SITE_CODE) Then
                    UsePattern = SiteScenarioMap(i, 1)
                    Exit For
                End If
            Next

            ' After a full For loop without Exit For, i equals RecordCount + 1. The unmapped site
            ' is then passed to FrmSiteScenarioMap.FormINI, whose return value becomes the
            ' pattern, and the map is reloaded.
            If (i > RecordCount) Then
                'We have not found a SITE_CODE
                UsePattern = FrmSiteScenarioMap.FormINI(SITE_CODE, dbSpatial)
                'Reload the map
                SiteScenarioMap = GetSiteScenarioMap()
                RecordCount = SiteScenarioMap.GetUpperBound(0)
            End If

            'Now we will specify APPMETH according to scenario and inspect if RATE>0.3
            LBS_CHM_USED = rs.Fields("lbs_chm_used").Value

            Select Case SITE_CODE

                ' These sites are handled at county level: the rate is spread over the county
                ' area, and MTRS is replaced by the county code.
                Case 10, 30, 40 '/* APPMETH = 2 for low rate, 1 for high rate */
                    COKM2 = rs.Fields("COKM2").Value
                    ' 247.105 is acres per square kilometre, so this is pounds per acre over the
                    ' whole county, scaled by 1.121. Example: 100 lb over 1 km² gives 100 /
                    ' 247.105 × 1.121 ≈ 0.454.
                    RATE = LBS_CHM_USED / (COKM2 * 247.105) * 1.121
                    APPMETH = 9 'CA Aerial only applications
                    If (SITE_CODE = 40) Then APPMETH = 2 'are rates=2 better specified?

                    'Change the APPLIC_DT to mid-month APPDAY MOD 2
                    APPLIC_DT = rs.Fields("APPLIC_DT").Value
                    ' The halved month length is rounded to Integer for Next, which returns 0 up
                    ' to that value minus 1. For 31 days, 15.5 rounds to 16, so the draw is 0–15
                    ' and the next line gives odd days 1–31. A draw of 7 gives day 15.
                    nDays = AgRnd.Next(DateTime.DaysInMonth(APPLIC_DT.Year, APPLIC_DT.Month) / 2)
                    nDays = nDays * 2 + 1
                    APPLIC_DT = New Date(APPLIC_DT.Year, APPLIC_DT.Month, nDays)

                    rs.Edit()
                    rs.Fields("APPMETH").Value = APPMETH
                    rs.Fields("RATE").Value = RATE
                    rs.Fields("USEPATTERN").Value = UsePattern
                    rs.Fields("APPLIC_DT").Value = APPLIC_DT
                    ' Rows are regrouped by county, and MTRSEEC_Aggregate later picks them out by
                    ' the short MTRS.
                    rs.Fields("MTRS").Value = CStr(rs.Fields("COUNTY_CD").Value)
                    rs.Update(UpdateTypeEnum.dbUpdateRegular, False)

                Case Else
                    ' Rows with no location are left untouched, so they keep USEPATTERN -1 and are
                    ' dropped by the WHERE clause of the aggregation.
                    If (rs.Fields("MTRS").Value Is System.DBNull.Value) Then
                    Else
                        ' The method is chosen from the treated-area rate: aerial gives 3,
                        ' otherwise 0.3 lb/acre or more gives 1 and less gives 2. Example: 10 lb
                        ' on 40 acres is 0.25, so a ground application is method 2.
                        RATE = LBS_CHM_USED / rs.Fields("ACRE_TREATED").Value
                        If rs.Fields("AER_GND_IND").Value = "A" Then
                            APPMETH = 3
                        ElseIf (RATE >= 0.3) Then
                            APPMETH = 1
                        Else
                            APPMETH = 2
                        End If
                        COKM2 = rs.Fields("MTRSKM2").Value
                        ' The stored rate is recomputed over the location's whole area rather than
                        ' the treated acres, with the same conversion as the county case.
                        RATE = LBS_CHM_USED / (COKM2 * 247.105) * 1.121 '805kg/km^2 = 0.004454 kg/kg /*1.0 lb/A = 0.001121 kg/kg */

                        rs.Edit()
                        rs.Fields("APPMETH").Value = APPMETH
                        rs.Fields("RATE").Value = RATE
                        rs.Fields("USEPATTERN").Value = UsePattern
                        rs.Update(UpdateTypeEnum.dbUpdateRegular, False)
                    End If

            End Select
            rs.MoveNext()

        Loop

        rs.Close()

        Dim PURTableNameAggr As String = PURTableName & "aggr"
        If (TableFun.IsTableExist(dbSpatial, PURTableNameAggr)) Then
            dbSpatial.Execute("DROP TABLE " & PURTableNameAggr)
        End If
        ' Multiplying by 0.4536 turns pounds into kilograms. Rates of rows sharing location,
        ' pattern, date and method are summed, and FIRST gives one county code per group as
        ' COUNTY_CD1.
        SQL = "Select sum(lbs_chm_used)* 0.4536 As UseMass, SUM(RATE) As UseRate, MTRS,USEPATTERN,APPLIC_DT,APPMETH, "
        SQL = SQL & "first(COUNTY_CD) As COUNTY_CD1 INTO " & PURTableNameAggr & " from temp WHERE USEPATTERN>0 "
        SQL = SQL & "GROUP BY MTRS,USEPATTERN,APPLIC_DT,APPMETH ORDER BY MTRS,USEPATTERN,APPLIC_DT,APPMETH"
        dbSpatial.Execute(SQL)
        dbSpatial.Execute("DROP TABLE temp")

        ' The aggregated table replaces the source table as the input for the following steps.
        PURTableName = PURTableNameAggr

        'SITE_CODE Loca                 Sim Name    HUCSim  UsePattern,
        '10        Illinois_MAIVE       ill10       110     10,
        '20        Iowa_MAIVE           ia20        70      20,
        '30        Nebraska_MAIVE       neb30       101     30,
        '40        Washington_Gothart   wash40      170     40,
        '50        Mass. & Conn.        NEDen       140     50,
        '51        Vt., N.H., & Maine   NEDen       140     51,
        '52        Maryland             Mar52       20      52,
        '53        Delaware             NEDen       140     53,
        '54        Ohio                 Ohi54       51      54,
        '60        Arkansas             ARK60       110     60,
        '61        Louisiana            La61        80      61,
        '70	        California           CA70        180     70,
        '71	        Washington / ID      WAShID71    160     71,
        '72	        Oregon               OR72        170     72,
        '73	        Washington/Georgia   WAGA73      30      73

    End Sub

    ''' <summary>
    ''' Loading existing results skips the model run, so the model settings are disabled while the
    ''' box is checked.
    ''' </summary>
    Private Sub ChkLoad_CheckedChanged(sender As Object, e As EventArgs) Handles ChkLoad.CheckedChanged

        GrpModel.Enabled = Not ChkLoad.Checked

    End Sub


    ''' <summary>
    ''' Earlier form of the processing that edits the use table in place. If APPMETH is missing, it
    ''' adds both APPMETH and USEPATTERN, then sums pounds and acres per group, with RATE = total
    ''' pounds / total acres.
    ''' </summary>
    Private Sub BK_PURProcessing()

        'We will distinguish two scenarios: 'AerialApp','GroundApp'

        'Step 1. Create a table with USEPATTERN, APPMETH for each Scenario
        Dim SiteScenarioMap(,) As Integer
        SiteScenarioMap = GetSiteScenarioMap()
        Dim ScenarioCount As Integer
        ScenarioCount = SiteScenarioMap.GetUpperBound(0)

        Dim tDef As TableDef = dbSpatial.TableDefs(PURTableName)
        ' Assumes that when APPMETH is absent, USEPATTERN is absent too, since both are added
        ' together.
        If (Not TableFun.IsFieldExist(tDef, "APPMETH")) Then
            TableFun.MyAddField(tDef, "APPMETH", DataTypeEnum.dbInteger, 0, False, False, Nothing)
            TableFun.MyAddField(tDef, "USEPATTERN", DataTypeEnum.dbInteger, 0, False, False, Nothing)
        End If

        Dim rs As Recordset = dbSpatial.OpenRecordset("Select * from " & PURTableName & " order by MTRS,APPLIC_DT")
        Dim SITE_CODE As Integer
        Dim APPMETH As Integer
        Dim i As Integer
        Dim UsePattern As Integer
        Dim Rate As Single

        Do Until rs.EOF

            SITE_CODE = rs.Fields("SITE_CODE").Value

            'Loop through the Relation to inspect which UsePattern (scenario) is related to this SITE_CODE
            For i = 1 To ScenarioCount
                If (SiteScenarioMap(i, 0) = SITE_CODE) Then
                    UsePattern = SiteScenarioMap(i, 1)
                    Exit For
                End If
            Next

            If (i > ScenarioCount) Then
                'We have not found a SITE_CODE
                UsePattern = FrmSiteScenarioMap.FormINI(SITE_CODE, dbSpatial)
                'Reload the map
                SiteScenarioMap = GetSiteScenarioMap()
                ScenarioCount = SiteScenarioMap.GetUpperBound(0)
            End If

            'Now we will specify APPMETH according to scenario and inspect if Rate>0.3
            Rate = rs.Fields("lbs_chm_used").Value / rs.Fields("ACRE_TREATED").Value
            If rs.Fields("AER_GND_IND").Value = "A" Then
                APPMETH = 3
            ElseIf (Rate >= 0.3) Then
                APPMETH = 1
            Else
                APPMETH = 2
            End If

            rs.Edit()
            rs.Fields("APPMETH").Value = APPMETH
            rs.Fields("USEPATTERN").Value = UsePattern
            rs.Update(UpdateTypeEnum.dbUpdateRegular, False)

            rs.MoveNext()

        Loop

        rs.Close()

        'Aggregate APPMETHs
        Dim SQL As String
        ' Here the grouped pattern and date are written as USEPATTERN1 and APPLIC_DT1.
        SQL = "Select sum(lbs_chm_used) As LBS, sum(ACRE_TREATED) As ACRES, MTRS,USEPATTERN As USEPATTERN1,APPLIC_DT As APPLIC_DT1,APPMETH, "
        SQL = SQL & " sum(lbs_chm_used)/sum(ACRE_TREATED) As RATE,first(COUNTY_CD) As COUNTY_CD1 INTO " & PURTableName & "aggr"
        SQL = SQL & " FROM " & PURTableName
        SQL = SQL & " GROUP BY MTRS,USEPATTERN,APPLIC_DT,APPMETH ORDER BY MTRS,USEPATTERN,APPLIC_DT,APPMETH"
        If TableFun.IsTableExist(dbSpatial, PURTableName & "aggr") Then dbSpatial.Execute("DROP TABLE [" & PURTableName & "aggr]")
        dbSpatial.Execute(SQL)
        PURTableName = PURTableName & "aggr"

    End Sub


    ''' <summary>
    ''' Writes one SITE.txt row from the model summary file. Fields are taken from fixed line
    ''' numbers and column positions, so a summary laid out differently gives wrong values or throws
    ''' on a short line.
    ''' </summary>
    Private Sub PrintSITE(pWriter As StreamWriter, MTRS As String, USEPATTERN As Integer, totUseKG As Single, COUNTY_CD As Integer, resVVWM As String)

        Dim STR As String
        Dim inputPATH As String

        'Read Psum.sum
        inputPATH = resVVWM & "_Psum.txt"
        Dim PsumReader As New StreamReader(inputPATH)
        Dim CW01, CW11 As String
        Dim RUNF, EROD, DRFT As String
        Dim i As Integer

        For i = 1 To 9 : PsumReader.ReadLine() : Next i

        STR = PsumReader.ReadLine()
        CW11 = STR.Substring(22, 9)

        For i = 11 To 12 : PsumReader.ReadLine() : Next i
        STR = PsumReader.ReadLine()
        CW01 = STR.Substring(22, 9)

        For i = 14 To 66 : PsumReader.ReadLine() : Next i

        STR = PsumReader.ReadLine()
        RUNF = STR.Substring(38, 10) & ","
        STR = PsumReader.ReadLine()
        EROD = STR.Substring(38, 10) & ","
        STR = PsumReader.ReadLine()
        DRFT = STR.Substring(38, 10) & ","

        PsumReader.Close()

        ' Column order is MTRS, pattern, kg used, RUNF, EROD, DRFT, CW01, CW11 and county, written
        ' in that order.
        STR = MTRS & "," & USEPATTERN & "," & totUseKG & "," & RUNF & EROD & DRFT & CW01 & "," & CW11 & "," & COUNTY_CD

        pWriter.WriteLine(STR)
        pWriter.Flush()

    End Sub

    ''' <summary>
    ''' Writes one MTRS.txt row per location. For each degradate index, the daily totals summed over
    ''' all use patterns are reduced to two statistics by SysFun.STAT_1in10year with "max".
    ''' </summary>
    Private Sub PrintMTRS(CONC(,,) As Double, pWriter As StreamWriter, MTRS As String, COUNTY_CD As Integer)

        Dim STR As String
        STR = MTRS

        Dim Idx1, Idx2 As Integer
        ' Days run from 1 to DAYS, so element 0 of these arrays is never copied into and stays 0.
        Dim yrCONC0(DAYS) As Double
        Dim yrCONC1(DAYS) As Double
        Dim MAXCONC(nDeg, 1) As Double

        For Idx2 = 0 To nDeg
            For Idx1 = 1 To DAYS
                yrCONC0(Idx1) = CONC(Idx2, Idx1, 0)
                yrCONC1(Idx1) = CONC(Idx2, Idx1, 1)
            Next
            MAXCONC(Idx2, 0) = SysFun.STAT_1in10year(yrCONC0, "max")
            MAXCONC(Idx2, 1) = SysFun.STAT_1in10year(yrCONC1, "max")
            STR = STR & "," & SysFun.FS(MAXCONC(Idx2, 0), 10, 4, 2, True) & "," & SysFun.FS(MAXCONC(Idx2, 1), 10, 4, 2, True)
        Next Idx2
        STR = STR & "," & COUNTY_CD

        pWriter.WriteLine(STR)
        pWriter.Flush()

    End Sub

    ''' <summary>
    ''' Walks the aggregated use rows in sorted order. Each run of consecutive rows with the same
    ''' MTRS and USEPATTERN becomes one model run. Concentrations are summed over a location's
    ''' patterns before its MTRS.txt row is written.
    ''' </summary>
    Private Sub RunSpatial_Main()

        Dim SQL As String
        Dim MTRS As String
        Dim MTRS0 As String

        ' The sort keeps each location/pattern group contiguous and its applications in date
        ' order, which the change detection below depends on.
        SQL = "Select * from " & PURTableName & " order by MTRS,USEPATTERN,APPLIC_DT,APPMETH"

        Dim rs As Recordset = dbSpatial.OpenRecordset(SQL)

        Dim rsCount As Integer
        Dim Idx As Integer
        Idx = 1
        ' RecordCount is exact only after MoveLast; the count sets the progress bar range and the
        ' time estimate.
        rs.MoveLast()
        rsCount = rs.RecordCount
        rs.MoveFirst()
        pgbSITE.Maximum = rsCount

        Dim stpMonitor As Stopwatch = New Stopwatch()
        stpMonitor.Start()

        Dim pWriter As StreamWriter
        Dim pWriter_SITE As StreamWriter

        ' Resume mode skips records up to the first row of the given MTRS and appends to the
        ' existing output files without writing headers. The MTRS must exist in the table.
        If (chkMTRS0.Checked) Then

            MTRS0 = txtMTRS0.Text

            Do Until rs.EOF
                If (rs.Fields("MTRS").Value = MTRS0) Then Exit Do
                rs.MoveNext()
                Idx = Idx + 1
            Loop

            pWriter = New StreamWriter(APPPath & "MTRS.txt", True)
            pWriter_SITE = New StreamWriter(APPPath & "SITE.txt", True)
        Else
            ' A fresh run overwrites both files. The MTRS header has one CW0k,CW1k pair for each k
            ' from 1 to nDeg + 1, matching PrintMTRS.
            pWriter = New StreamWriter(APPPath & "MTRS.txt", False)
            Dim HDR As String = "MTRS"
            For k As Integer = 0 To nDeg : HDR = HDR & ",CW0" & (k + 1) & ",CW1" & (k + 1) : Next
            pWriter.WriteLine(HDR & ",COUNTY_CD")
            pWriter_SITE = New StreamWriter(APPPath & "SITE.txt", False)
            pWriter_SITE.WriteLine("MTRS,PATTERN,USEKG,RUNF,EROD,DRFT,CW1,CW21,COUNTY_CD,HUC12")
        End If
        ' Records skipped in resume mode are kept out of the rate used for the time estimate.
        Dim nSkip As Integer = Idx - 1
        Try

        Dim iDeg As Integer
        Dim UseApps, ApsNo As Integer

        Dim USEPATTERN, USEPATTERN0, APPMETH As Integer
        Dim PRZM_APPMETH As Integer
        Dim PRZM_APPFA As Single
        Dim PRZM_INCORP As Integer
        Dim APPLIC_FRAC As Single

        iDeg = 0
        ApsNo = 10

        ' Rows 1..200 of the application table hold one group's applications, so a group may have
        ' at most 200 rows. Columns 1–10 are the fields set below; column 3 is never written.
        Dim AppData(200, ApsNo) As Single
        Dim CONC(nDeg, DAYS, 1) As Double
        Dim DateX As DateTime
        Dim YrBeg As New Date

        Array.Clear(CONC, 0, CONC.Length)
        MTRS0 = rs.Fields("MTRS").Value
        USEPATTERN0 = rs.Fields("USEPATTERN").Value
        Dim COUNTY_CD = CInt(rs.Fields("COUNTY_CD1").Value)
        UseApps = 0

        Dim UseMass As Single
        Dim UseRate As Single
        Dim UseMass_total As Single = 0

        Do Until rs.EOF()

            MTRS = rs.Fields("MTRS").Value
            USEPATTERN = rs.Fields("USEPATTERN").Value

            ' A key change ends the previous group. Its model run adds into CONC, and its SITE.txt
            ' row is then read back under the same file base name. Pattern 52 uses the name for
            ' 50, matching RunPRZMVVWM_SITE, so the run must come before PrintSITE.
            If (MTRS <> MTRS0) Or (USEPATTERN <> USEPATTERN0) Then

                'The surface water "daily averages" masks recent errors.
                'Small surface water algorithms cause insignificant runoff/erosion in previous days significantly influence estimated daily water depths for several days which significantly influences surface water concentration.
                'To ensure no oversed surface water conditions are retained and used on the "first" day of an upcoming run, 
                'zeroing out surface water for the five days prior to each model run, the false incidence of "high" surface water concentrations on day one can be avoided.

                RunPRZMVVWM_SITE(CONC, iDeg, USEPATTERN0, AppData, UseApps)
                PrintSITE(pWriter_SITE, MTRS0, USEPATTERN0, UseMass_total, COUNTY_CD, BINPath & "VVWM_" & CHEMNAME_P & If(USEPATTERN0 = 52, 50, USEPATTERN0))

                USEPATTERN0 = USEPATTERN
                UseApps = 0
                UseMass_total = 0

                ' Only a location change writes MTRS.txt, so CONC keeps summing across patterns of
                ' one location. It is cleared only after the row is written.
                If (MTRS <> MTRS0) Then
                    PrintMTRS(CONC, pWriter, MTRS0, COUNTY_CD)
                    MTRS0 = MTRS
                    COUNTY_CD = CInt(rs.Fields("COUNTY_CD1").Value)
                    Array.Clear(CONC, 0, CONC.Length)
                End If
            End If

            UseApps = UseApps + 1
            DateX = rs.Fields("APPLIC_DT").Value
            ' Column 1 holds the day and column 2 the month. Column 10 holds the day of year
            ' counted from the original date, so 29 February 2016 stores day 1, month 3 and day of
            ' year 60.
            AppData(UseApps, 1) = DateX.Day
            AppData(UseApps, 2) = DateX.Month
            If (AppData(UseApps, 2) = 2 And AppData(UseApps, 1) = 29) Then '/* this section forces third crops to be in March */
                AppData(UseApps, 1) = 1
                AppData(UseApps, 2) = 3
            End If
            YrBeg = New Date(DateX.Year, 1, 1)
            AppData(UseApps, 10) = DateDiff(DateInterval.Day, YrBeg, DateX) + 1

            APPMETH = rs.Fields("APPMETH").Value

            ' Maps each stored method to PRZM's application method (column 4), incorporation (5),
            ' applied fraction (7) and drift fraction (9). Method 9 comes from the county-level
            ' sites.
            Select Case APPMETH
                Case 1
                    PRZM_APPMETH = 1
                    PRZM_INCORP = 4
                    APPLIC_FRAC = 1
                    PRZM_APPFA = 0
                Case 2
                    PRZM_APPMETH = 2
                    PRZM_INCORP = 4
                    APPLIC_FRAC = 0.99
                    PRZM_APPFA = 0.0267
                Case 3
                    PRZM_APPMETH = 2
                    PRZM_INCORP = 4
                    APPLIC_FRAC = 0.95 'drift flag is 0?
                    PRZM_APPFA = 0.0385 '3.85% of the application rate will exist as off-target drift.
                Case 9
                    PRZM_APPMETH = 9
                    PRZM_INCORP = 0
                    APPLIC_FRAC = 1
                    PRZM_APPFA = 0
            End Select

            AppData(UseApps, 4) = PRZM_APPMETH
            AppData(UseApps, 5) = PRZM_INCORP
            AppData(UseApps, 7) = APPLIC_FRAC
            AppData(UseApps, 9) = PRZM_APPFA

            ' UseMass is summed for the group's SITE.txt row; UseRate is the per-application rate
            ' in column 6.
            UseMass = rs.Fields("UseMass").Value
            UseRate = rs.Fields("UseRate").Value
            UseMass_total = UseMass_total + UseMass
            AppData(UseApps, 6) = UseRate
            AppData(UseApps, 8) = 0 'Application efficiency fraction

            ' Idx counts records including skipped ones, so the progress bar reflects the position
            ' in the whole table. DoEvents repaints the bar and label during the long loop.
            Idx = Idx + 1
            If (Idx Mod 100 = 0) Then
                pgbSITE.Value = Math.Min(Idx, pgbSITE.Maximum)
                ' Remaining time scales the elapsed time by the records left over those done in
                ' this run. For example, 120 s for 1000 of 5000 records gives 120 × 4000 / 1000 / 60
                ' = 8 min.
                lblStatus.Text = "ETC=" & Math.Ceiling(stpMonitor.Elapsed.TotalSeconds * (rsCount - Idx) / (Idx - nSkip) / 60) & " min"
                Application.DoEvents()
            End If

            rs.MoveNext()

        Loop

        ' The loop flushes a group only when the next key differs, so the final group is run and
        ' written here.
        RunPRZMVVWM_SITE(CONC, iDeg, USEPATTERN0, AppData, UseApps) '/* execute last case */
        PrintSITE(pWriter_SITE, MTRS0, USEPATTERN0, UseMass_total, COUNTY_CD, BINPath & "VVWM_" & CHEMNAME_P & If(USEPATTERN0 = 52, 50, USEPATTERN0))
        PrintMTRS(CONC, pWriter, MTRS0, COUNTY_CD)

        Finally
        rs.Close()

        pWriter.Close()
        pWriter_SITE.Close()
        End Try
        stpMonitor.Stop()

    End Sub

    ''' <summary>
    ''' Runs the model once for one location/pattern group and adds its daily concentrations into
    ''' CONC for every degradate and day.
    ''' </summary>
    Private Sub RunPRZMVVWM_SITE(ByRef CONC(,,) As Double, iDeg As Integer, USEPATTERN As Integer, AppData(,) As Single, UseApps As Integer)

        'pesticides can be applied at different rates in combination
        'three fractions can be specified for each MTRS and land use scenario
        Dim Fraction(4) As Single
        Dim yrCONC(,,) As Double

        ' Fraction is a new zeroed array on each call, so unset entries are 0. For example,
        ' pattern 51 splits 0.99 / 0.01.
        Select Case USEPATTERN
            Case 50
                Fraction(1) = 0.5
                Fraction(2) = 0.5
            Case 51
                Fraction(1) = 0.99
                Fraction(2) = 0.01
            Case 52
                Fraction(1) = 0.946
                Fraction(2) = 0.054
            Case Else
                Fraction(1) = 1
                Fraction(2) = 0
                Fraction(3) = 0
                Fraction(4) = 0
        End Select

        ' Pattern 52 keeps its own fractions but uses pattern 50's scenario, met file and output
        ' name from here on.
        If (USEPATTERN = 52) Then USEPATTERN = 50

        Dim scenario_usePattern, metFile_usePattern As String
        scenario_usePattern = TableFun.MyGetMDBValue(dbSpatial, "usePattern", "Scenario", "UsePattern=" & USEPATTERN)
        metFile_usePattern = TableFun.MyGetMDBValue(dbSpatial, "usePattern", "MetFile", "UsePattern=" & USEPATTERN)

        ' PrintSITE builds this same base name, with 52 mapped to 50, to find the summary file.
        Dim outFileName = BINPath & "VVWM_" & CHEMNAME_P & USEPATTERN
        ReDim yrCONC(nDeg, DAYS, 1)
        Array.Clear(yrCONC, 0, yrCONC.Length)

        FrmMain.PL6Eval2_Spatial(yrCONC, iDeg, AppData, Fraction, UseApps * 30, UseApps, metFile_usePattern, scenario_usePattern, outFileName, USEPATTERN)

        Dim i, j As Integer
        ' Adds rather than assigns, so CONC totals every pattern run for the current location
        ' until RunSpatial_Main clears it.
        For j = 0 To nDeg
            For i = 1 To DAYS
                CONC(j, i, 0) += yrCONC(j, i, 0)
                CONC(j, i, 1) += yrCONC(j, i, 1)
            Next
        Next

    End Sub

End Class
