' Simulates how a chemical behaves in a receiving water body or sediment pond, tracking two
' compartments: the water column and the benthic pore water. RunModel fills two shared arrays: DVF
' holds daily weather, and ZTS holds per-day or per-step inputs of water, sediment and chemical.
' It then calls one VVWM routine. That routine keeps chemical mass between steps, turns it into
' dissolved concentrations by equilibrium partitioning, solves a linear two-equation loss and
' exchange system in closed form over each step, and writes daily or per-step results to a text
' file. Both LoadParameter methods must set the fields before RunModel runs, because every routine
' reads them.
Imports System.IO

Public Class FrmWaterBody
    ''' <summary>
    ''' Daily weather table indexed (day, column) for days 1 to DAYS. Columns 1 to 4 come from
    ''' fields 1 to 4 of each DVF line and column 5 from field 9. ReadDVF fills column 6 with a
    ''' trailing 30-day mean of column 3. The routines add 273.15 to column 3, so it is used as a
    ''' Celsius temperature.
    ''' </summary>
    Private DVF(,) As Single
    ''' <summary>
    ''' Input table indexed (step or day, column). Column 0 holds drift mass in daily runs or
    ''' outflow volume in hourly runs. Column 1 is a water depth increment, column 2 sediment mass,
    ''' and columns 3 and 4 chemical masses. In event runs, row 0 carries the starting water and
    ''' benthic chemical masses.
    ''' </summary>
    Private ZTS(,) As Single
    ''' <summary>
    ''' Floor applied when inputs minus losses would leave a negative depth; it keeps depth, Vws and
    ''' the divisions by them above zero.
    ''' </summary>
    Private depth_min As Single
    ''' <summary>
    ''' Spill level for daily modes: depth above it leaves as outflow Qout in the same step and
    ''' depth is reset to this value.
    ''' </summary>
    Private depth_max As Single
    ''' <summary>
    ''' Starting depth that each routine copies into its own local depth variable.
    ''' </summary>
    Private depth_0 As Single
    Private Afield As Single 'ha
    Private Awater As Single 'm2
    ''' <summary>
    ''' Divided by 1000 it becomes the equilibrium suspended concentration cssEq, below which the
    ''' settling routines settle nothing.
    ''' </summary>
    Private SUSED As Single
    ''' <summary>
    ''' Adds 101 per unit to the light attenuation coefficient kc.
    ''' </summary>
    Private CHL As Single
    ''' <summary>
    ''' Water-column value giving Mdoc = Vws * DOC1 / 1000 and a 6.25/1000 term of kc; DOC2 plays
    ''' the same sorbing role in the benthic volume.
    ''' </summary>
    Private DOC1 As Single
    Private DOC2 As Single
    ''' <summary>
    ''' Organic-carbon fraction that turns KOC into the water-column sediment coefficient kd; FROC2
    ''' gives the benthic coefficient kb.
    ''' </summary>
    Private FROC1 As Single
    Private FROC2 As Single
    ''' <summary>
    ''' Benthic sediment mass is benthic volume * bulk_density * 1000.
    ''' </summary>
    Private bulk_density As Single
    ''' <summary>
    ''' Fraction of the benthic volume counted as pore water (Vbw).
    ''' </summary>
    Private porosity As Single
    ''' <summary>
    ''' Thickness that gives the benthic volume and divides D_over_dx to form the exchange rate
    ''' Omega.
    ''' </summary>
    Private benthic_depth As Single
    ''' <summary>
    ''' Exchange coefficient between the two compartments: Omega = D_over_dx / benthic_depth, so
    ''' 1E-08 over 0.05 m gives 2E-07 per second.
    ''' </summary>
    Private D_over_dx As Single
    ''' <summary>
    ''' Per-volume sorbing mass in the water column: Mbio = Vws * PLMAS / 1000.
    ''' </summary>
    Private PLMAS As Single
    ''' <summary>
    ''' Per-area sorbing mass in the benthic zone: Mbbio = Awater * BNMAS / 1000.
    ''' </summary>
    Private BNMAS As Single
    ''' <summary>
    ''' Zero turns burial off (kBurial = 0); any other value enables it.
    ''' </summary>
    Private burialflag As Single
    ''' <summary>
    ''' Multiplies kc * depth in the depth-averaged light factor fDepth.
    ''' </summary>
    Private DFAC As Single
    ''' <summary>
    ''' Set by RunModel from HLC and passed as H to WaterVol.
    ''' </summary>
    Private HENRY As Single
    ''' <summary>
    ''' Base for every partition coefficient (kd, kb, Kws, Kss, Kbs); RunModel sets it, and some
    ''' configurations halve it before running.
    ''' </summary>
    Private KOC As Single
    ''' <summary>
    ''' Cap on dissolved concentration used when the solubility limit is on; it is compared directly
    ''' with Cw1 and Cw2.
    ''' </summary>
    Private SOLppk As Single

    ''' <summary>
    ''' Number of simulated days in daily modes; it sizes DVF and ZTS and sets the number of output
    ''' rows.
    ''' </summary>
    Private DAYS As Integer

    ''' <summary>
    ''' Shows a fixed explanatory note in an information box; no model state is read or changed.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim strMessage As String = "Compared to a receiving water body, a sediment pond could be closer to the treated field, "
        strMessage &= "so has a larger drift fraction. The magnification factor here will be used to adjust the "
        strMessage &= "the user-specified drift fraction for receiving water body."
        MsgBox(strMessage, MsgBoxStyle.Information, "PREM")
    End Sub

    ''' <summary>
    ''' Fills the fields with fixed pond defaults and then runs the model. depth_max equals
    ''' depth_in, so the pond starts at its spill level, and in daily modes any net gain of water
    ''' overflows as Qout. Both organic-carbon fractions take OC1. RunModel must come after these
    ''' assignments because every routine it calls reads them.
    ''' </summary>
    Public Sub LoadParameter_for_SDB(ByVal BinPath As String, ByVal Afield_in As Single, ByVal Awater_in As Single, _
                                     ByVal depth_in As Single, ByVal OC1 As Single, ByVal SoilClass As Integer, ByVal DVFFile As String, _
                                     ByVal HLC As Single, ByVal strJulian As String, ByVal strDriftRate As String)

        Afield = Afield_in
        Awater = Awater_in
        depth_0 = depth_in
        depth_max = depth_in

        DFAC = 1.19
        SUSED = 30
        CHL = 0
        FROC1 = OC1
        DOC1 = 0
        PLMAS = 0.4
        benthic_depth = 0.05
        porosity = 0.5
        bulk_density = 1.35
        FROC2 = OC1
        DOC2 = 0
        BNMAS = 0.006
        ' With benthic_depth 0.05 this gives Omega = 2E-07 per second.
        D_over_dx = 10 ^ -8
        burialflag = 1

        ' Afield and Awater must already be set here, because ReadZTS and ReadDrift scale their
        ' inputs by them.
        RunModel(BinPath, SoilClass, DVFFile, HLC, strJulian, strDriftRate)
    End Sub

    ''' <summary>
    ''' Maps soil classes 1 to 3, 4 to 7 and 8 to 12 to three fixed speeds. Any other class matches
    ''' no Case and returns 0, the default value of the unassigned Single.
    ''' </summary>
    Private Function GetVfall(ByVal SoilClass As Integer) As Single
        Dim Vfall As Single
        Select Case SoilClass
            Case 1, 2, 3
                Vfall = 0.000366
            Case 4, 5, 6, 7
                Vfall = 0.00002225
            Case 8, 9, 10, 11, 12
                Vfall = 0.0000037
        End Select
        Return Vfall
    End Function

    ''' <summary>
    ''' Derives a settling parameter from a soil property read through GetSoilProperty.
    ''' </summary>
    Private Function GetDepParameter(ByVal SoilClass As Integer, ByVal strMode As String) As Single
        Dim SizeUpper As Single
        Dim DepParameter As Single

        Select Case strMode
            Case "Kset"
                SizeUpper = GetSoilProperty(SoilClass, "SizeUpper")
                ' SizeUpper * 0.184 per day divided by 86400 gives a per-second rate, which
                ' VVWM_Ralsalix9 multiplies by Ts.
                DepParameter = 0.184 * SizeUpper / 86400.0  'm/s
            Case "Vfall"
                Dim SizePond As Single
                SizePond = GetSoilProperty(SoilClass, "SizePond")
                ' Example: SizePond 10 gives 0.1141667 * (0.01)^2 ≈ 1.14E-05, which
                ' VVWM_Ralsalix10 divides by depth to get kSettle.
                DepParameter = 0.11416666666666667 * (SizePond / 1000) ^ 2 'micrometer --> mm 
            Case Else
                ' An unknown mode returns 0, which turns settling off wherever the value is used.
                MsgBox("Unknown mode for deposition parameters!")
                DepParameter = 0
        End Select
        Return DepParameter
    End Function

    ''' <summary>
    ''' Derives the chemical parameters shared by all routines, then picks a configuration from
    ''' FrmMain.CbxSDBMod. Index 0 runs the multi-year daily simulation from the DVF and .ZTS files.
    ''' Indexes 1 to 5 override area, depth and some fields, load a short hourly input, and call an
    ''' hourly routine. A negative index (nothing selected) is treated as 0.
    ''' </summary>
    Private Sub RunModel(ByVal BinPath As String, ByVal SoilClass As Integer, ByVal DVFFile As String, _
                         ByVal HLC As Single, ByVal strJulian As String, ByVal strDriftRate As String)
        Dim nIndex As Integer

        ' Multiplies HLC by R = 8.31 and 298 K. WaterVol later divides H by R and the actual
        ' temperature, so at 298 K the two cancel and HLC is used as given.
        HENRY = HLC * 8.31 * 298
        depth_min = 0.000001 'm
        ' 365 * 30 + 7 = 10957 days.
        DAYS = 365 * 30 + 7

        ' Scaled by 1/1000 so it can be compared with the Cw1 and Cw2 concentrations in the
        ' routines.
        SOLppk = FrmMain.SOL / 1000

        ' When the Kd box is checked, the text after the first comma is read as Kd. Dividing it by
        ' FROC1 gives a KOC, and later kd = KOC / 1000 * FROC1 brings back Kd / 1000. Example:
        ' "1,5" with FROC1 0.01 gives KOC 500. Text with fewer than two non-empty parts has no
        ' index 1 and throws.
        If FrmMain.chkKD.Checked Then
            KOC = CSng(FrmMain.txtKD.Text.ToString().Split(",", 2, StringSplitOptions.RemoveEmptyEntries)(1))
            KOC /= FROC1
        Else
            KOC = FrmMain.KOC
        End If

        'VVWM module
        nIndex = FrmMain.CbxSDBMod.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected, so the daily simulation runs by default.
        If nIndex < 0 Then nIndex = 0
        Select Case nIndex
            Case 0
                'SDB
                ReDim DVF(DAYS, 6)
                ReadDVF(BinPath & DVFFile)

                ' ZTS is sized before ReadDrift and ReadZTS because both write by index. ReadDrift
                ' fills only column 0 and ReadZTS only columns 1 to 4, so the order of the two
                ' calls does not matter.
                ReDim ZTS(DAYS, 4)
                ReadDrift(strJulian, strDriftRate)
                ' Reads the same .ZTS path that VVWM_Ralsalix9 overwrites below, in the same
                ' layout with three header lines.
                ReadZTS(BinPath & "PRZM5.ZTS")

                ' kset is per second, and a 3600 s step gives 86400 / 3600 = 24 steps per day. The
                ' initial suspended concentration is SUSED / 1000.
                VVWM_Ralsalix9(3600, GetDepParameter(SoilClass, "Kset"), BinPath & "PRZM5.ZTS", FrmMain.ChkSOLlimit.Checked, SUSED, _
                          "PWC")
            ' The hourly configurations size ZTS to SimDays + 1 rows: row 0 holds the starting
            ' masses and rows 1 to SimDays hold one input step each. That size also becomes the
            ' step count in EVENT mode through ZTS.GetUpperBound(0).
            Case 1
                'SDB test
                Awater = 284.2  'm2
                depth_0 = 0.2  'm
                Dim SimDays As Integer = 10
                ReDim ZTS(SimDays, 4)

                ' Awater is set above first, because ReadZTS_hourly divides each inflow volume by
                ' it.
                ReadZTS_hourly("C:\SDB\Cures2009T1.csv", SimDays)

                ' Overrides the caller's soil class only for the settling parameter chosen below.
                SoilClass = 3
                VVWM_Ralsalix10(3600, GetDepParameter(SoilClass, "Vfall"), BinPath & "Phour.txt", False, 30.0, "EVENT")

            Case 2
                'SDB test
                Awater = 284.2 'm2
                depth_0 = 1.0 'm
                Dim SimDays As Integer = 10

                ReDim ZTS(SimDays, 4)
                ReadZTS_hourly("C:\SDB\Cures2009T2.csv", SimDays)
                ' Starting water-column mass is a concentration times the pond volume: 1.78E-07 *
                ' 284.2 * 1.0 ≈ 5.06E-05. EVENT mode reads it back from ZTS(0, 3).
                ZTS(0, 3) = 1.7799999999999998E-07 * Awater * depth_0

                SUSED = 10
                ' KOC is a field, so halving it here halves every partition coefficient derived
                ' from it for this run and for any later run on this form.
                KOC /= 2

                SoilClass = 3
                VVWM_Ralsalix10(3600, GetDepParameter(SoilClass, "Vfall"), BinPath & "Phour.txt", False, 30.0, "EVENT")

            Case 3
                ' Configuration that uses the subdaily routine with a single pulse of input and no
                ' file read.
                Awater = 960 'm2
                depth_0 = 0.90625
                FROC1 = 0.04
                FROC2 = 0.04
                Dim SimDays As Integer = 168 '24 * 7: weekly event

                ReDim ZTS(SimDays, 4)
                ' Only step 1 receives sediment and chemical; every other row stays at the zeros
                ' left by ReDim, so no outflow occurs either.
                ZTS(1, 2) = 118 'g
                ZTS(1, 3) = 0.00182

                ' A tenfold smaller D_over_dx gives a tenfold slower exchange with the benthic
                ' zone.
                D_over_dx /= 10
                ' Ns 24 makes each step 86400 / 24 = 3600 s over 168 steps. kset 0.677231 is split
                ' over 24 steps, so 1 - exp(-0.677231 / 24) ≈ 0.0278 of the excess sediment
                ' settles per step. Starting water, benthic and sediment masses are zero.
                VVWM_Ralsalix7_subdaily(24, SimDays, BinPath & "Phour.txt", 0.677231, 0, 0, 0)
            Case 4
                Awater = 353.96  'm2
                depth_0 = 0.3  'm
                Dim SimDays As Integer = 11
                ReDim ZTS(SimDays, 4)

                ReadZTS_hourly("C:\SDB\Cures2007T1.csv", SimDays)

                SoilClass = 9
                VVWM_Ralsalix10(3600, GetDepParameter(SoilClass, "Vfall"), BinPath & "Phour.txt", False, 30.0, "EVENT")

            Case 5
                'SDB test
                Awater = 353.96   'm2
                depth_0 = 2.1 'm
                Dim SimDays As Integer = 8
                ReDim ZTS(SimDays, 4)

                ReadZTS_hourly("C:\SDB\Cures2007T2.csv", SimDays)

                SoilClass = 9
                ' Starting mass 1.05E-07 * 353.96 * 2.1 ≈ 7.80E-05, stored where EVENT mode reads
                ' it.
                ZTS(0, 3) = 0.000000105 * Awater * depth_0

                KOC /= 2

                ' Uses 7200 s as the step length for rates and 60 as the starting suspended level.
                ' The number of steps still comes from the rows read into ZTS.
                VVWM_Ralsalix10(2 * 3600, GetDepParameter(SoilClass, "Vfall"), BinPath & "Phour.txt", False, 60.0, "EVENT")
        End Select
    End Sub

    ''' <summary>
    ''' Loads the receivingwater row whose scenarioname matches strWaterbody, copies its columns
    ''' into the fields, then runs the model. The name is bound as a query parameter rather than
    ''' spliced into the SQL text, so quote characters in it do not change the statement.
    ''' </summary>
    Public Sub LoadParameter_from_Scenario(ByVal BinPath As String, ByVal dbase As DAO.Database, ByVal strWaterbody As String, _
                                           ByVal SoilClass As Integer, ByVal DVFFile As String, _
                                           ByVal HLC As Single, ByVal strJulian As String, ByVal strDriftRate As String)
        Dim rset As DAO.Recordset = Nothing
        Dim qdef As DAO.QueryDef

        'Retrieve default waterbody parameters from scenario database
        qdef = dbase.CreateQueryDef("", "PARAMETERS [pScenarioName] Text ( 255 ); select * from receivingwater where scenarioname = [pScenarioName]")
        ' If a field read throws, the Finally still closes the recordset and query definition, and
        ' the exception then propagates before RunModel is reached.
        Try
        qdef.Parameters("pScenarioName").Value = strWaterbody
        rset = qdef.OpenRecordset()
        ' Values come from the record the recordset opens on, the first match, and are converted
        ' to Single on assignment.
        Afield = rset.Fields("afield").Value
        Awater = rset.Fields("area").Value
        depth_0 = rset.Fields("depth_0").Value
        depth_max = rset.Fields("depth_max").Value

        DFAC = rset.Fields("DFAC").Value
        SUSED = rset.Fields("SUSED").Value
        CHL = rset.Fields("CHL").Value
        FROC1 = rset.Fields("FROC1").Value
        DOC1 = rset.Fields("DOC1").Value
        PLMAS = rset.Fields("PLMAS").Value
        benthic_depth = rset.Fields("benthic_depth").Value
        porosity = rset.Fields("porosity").Value
        bulk_density = rset.Fields("bulk_density").Value
        FROC2 = rset.Fields("FROC2").Value
        DOC2 = rset.Fields("DOC2").Value
        BNMAS = rset.Fields("BNMAS").Value
        D_over_dx = rset.Fields("D_over_dx").Value
        burialflag = rset.Fields("burialflag").Value

        Finally
            ' rset stays Nothing if OpenRecordset threw, so only an opened recordset is closed.
            If rset IsNot Nothing Then rset.Close()
            qdef.Close()
        End Try

        ' Runs only after every field above has been assigned from the row.
        RunModel(BinPath, SoilClass, DVFFile, HLC, strJulian, strDriftRate)
    End Sub

    ''' <summary>
    ''' Pairs the i-th Julian day with the i-th drift rate and stores rate * Awater / 10000 in ZTS
    ''' column 0 for that day. Example: day 120 at rate 0.5 with Awater 1000 stores 0.05. Days not
    ''' listed keep zero drift.
    ''' </summary>
    Private Sub ReadDrift(ByVal strJulian As String, ByVal strDriftRate As String)
        Dim strArr1() As String
        Dim strArr2() As String

        Dim i As Integer
        Dim iCount As Integer
        Dim iJulian As Integer

        ' Empty entries are removed, so ",,120," gives one element. A rate list shorter than the
        ' day list throws on the missing index, and extra rates are ignored.
        strArr1 = strJulian.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
        strArr2 = strDriftRate.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
        iCount = strArr1.Count()

        For i = 0 To iCount - 1
            iJulian = CInt(strArr1(i))
            ' Each day must lie within 0 to DAYS; a repeated day keeps only its last rate.
            ZTS(iJulian, 0) = CSng(strArr2(i)) * (Awater / 10000)
        Next
    End Sub

    ''' <summary>
    ''' Daily routine with one step per day (Ns 1, so Nhr is 86400 s). Each day's incoming chemical
    ''' is split on entry: the share fSettle that sorbs to the day's eroded sediment goes straight
    ''' to the benthic concentration, and the rest joins the water column. The extension of
    ''' OutputFile chooses the format: ".ZTS" writes the flux layout, and anything else writes the
    ''' depth and concentration table.
    ''' </summary>
    Private Sub VVWM(ByVal OutputFile As String)
        'constants to be set by the user
        Dim Ns As Integer = 1 'intervals/day

        'constants to be calculated by the program
        Dim Nhr As Integer = 86400 / Ns

        Dim blnZTS As Boolean = False
        ' The comparison is case-sensitive, so a ".zts" path gets the table layout.
        If Path.GetExtension(OutputFile) = ".ZTS" Then
            blnZTS = True
        End If

        Dim iDay, iTime As Integer
        Dim Vws, Cw1End, fw1, Cw1, Cw1Avg, vPeak, mWater, Msed, Mdoc, Mbio, Kws As Single
        ' kd and kb are sediment partition coefficients for the water column and benthic zone,
        ' both scaled from KOC.
        Dim kd As Single = KOC / 1000 * FROC1
        Dim Kbs, vTemp, css, Vbw, Cw2End, fw2, Cw2, Cw2Avg, Mbsed, Mbdoc, Mbbio, Kss As Single
        Dim kb As Single = KOC / 1000 * FROC2
        Dim Msettled, vPrcp, vEvap, vWind, TempK, TempAvg, vDVF5, RUN0 As Single
        Dim depth As Single = depth_0

        ' Initial suspended mass uses the starting volume; css stays at SUSED / 1000 for the whole
        ' run.
        Vws = depth * Awater
        css = SUSED / 1000
        Msed = css * Vws

        ' Benthic bulk volume, from which pore water Vbw, sediment mass, organic carbon mass and
        ' biota mass are derived once, since the benthic layer never changes size.
        vTemp = benthic_depth * Awater
        Vbw = vTemp * porosity
        Mbsed = vTemp * bulk_density * 1000
        Mbdoc = vTemp * DOC2 / 1000
        Mbbio = Awater * BNMAS / 1000

        ' Partition coefficients derived from KOC: Kws for dissolved organic carbon in the water
        ' column, Kss for benthic organic carbon, and Kbs for biota in both compartments.
        Kws = 0.2114 * KOC / 1000
        Kss = KOC / 1000
        Kbs = 0.436 * (KOC / 0.35) ^ 0.907 / 1000

        Dim Qout, sumDepth, sumCw1, sumCw2 As Single
        ' Each first-order rate is ln 2 divided by a half-life and by 86400. For a half-life in
        ' days this is per second: a 10-day half-life gives about 8.0E-07 per second.
        Dim ka0 As Single = 0.693 / FrmMain.AQPHOT / 86400 'aqueous photolysis
        Dim kc, fDepth, fCloud, ka As Single
        Dim kh0 As Single = 0.693 / FrmMain.HYDRO / 86400 'hydrolysis
        Dim kv As Single
        Dim kb10 As Single = 0.693 / FrmMain.AERO_W / 86400 'aerobic
        Dim kb20 As Single = 0.693 / FrmMain.ANAER_W / 86400 'anaerobic
        Dim kb1, kb2, kBurial, RFLX1, EFLX1, ESLS0, fSettle, kLoss1, kLoss2, Omega, Theta As Single
        Dim coefA, coefB, coefD, F1, F2, root1, root2, X1, Y1, sumRFLX, sumOut, sumSedOut As Single

        Dim strContent As String
        Dim strContents() As String
        If blnZTS Then
            ReDim strContents(DAYS + 2)
            strContents(0) = "generated by PREM module for water body simulation"
            strContents(2) = "Year Mo Dy         RUNF0         ESLS0         RFLX1         EFLX1         RFLX2         EFLX2"
        Else
            ReDim strContents(DAYS + 4)
            strContents(0) = " col 1: Daily Depth (m)"
            strContents(1) = " col 2: Daily Average Aqueous Conc. in Water Columm, kg/m3 "
            strContents(2) = " col 3: Daily Average Aqueous Conc. in Benthic Zone, kg/m3"
            strContents(3) = " col 4: Daily Peak Aqueous Conc. in Water Column, kg/m3"
            strContents(4) = "       22280 = Start Day (number of days since 1900)"
        End If

        Dim vDate As Date = New Date(1961, 1, 1)
        Dim writer As StreamWriter

        For iDay = 1 To DAYS
            ' Daily ZTS inputs are divided by Ns to give per-step amounts; with Ns 1 they enter
            ' whole.
            RUN0 = ZTS(iDay, 1) / Ns
            ESLS0 = ZTS(iDay, 2) / Ns
            RFLX1 = ZTS(iDay, 3) / Ns
            EFLX1 = ZTS(iDay, 4) / Ns

            ' Precipitation and evaporation are divided by 100 before being added to depth, and
            ' evaporation is also scaled by 0.7.
            vPrcp = DVF(iDay, 1) / 100 / Ns
            vEvap = DVF(iDay, 2) / 100 * 0.7 / Ns
            ' Kelvin temperature for WaterVol; the 30-day mean in column 6 drives the
            ' biodegradation temperature factor.
            TempK = DVF(iDay, 3) + 273.15
            vWind = DVF(iDay, 4) / 100
            vDVF5 = DVF(iDay, 5)
            TempAvg = DVF(iDay, 6)

            sumSedOut = 0
            sumOut = 0
            sumRFLX = 0
            sumDepth = 0
            sumCw1 = 0
            sumCw2 = 0

            ' Water balance for the step: runoff depth plus precipitation minus evaporation.
            depth += RUN0 + vPrcp - vEvap

            Qout = 0
            ' A negative depth is set to depth_min with no outflow. Depth above depth_max leaves
            ' as Qout, a volume rate over the step: 0.1 m above max on 1000 m2 over 86400 s gives
            ' about 1.16E-03 m3/s.
            If depth < 0 Then
                depth = depth_min
            ElseIf depth > depth_max Then
                Qout = (depth - depth_max) * Awater / Nhr
                depth = depth_max
            End If

            ' Volume, dissolved organic carbon and biota masses follow the updated depth each
            ' step.
            Vws = depth * Awater
            Mdoc = Vws * DOC1 / 1000
            Mbio = Vws * PLMAS / 1000
            ' All of the day's eroded sediment is counted as settling in this routine.
            Msettled = ESLS0

            'Proportions of chemical in the water and sediment at equilibrium
            fw1 = Vws / (Msed * kd + Mbio * Kbs + Mdoc * Kws + Vws)

            'Proportions of chemical in the benthic region and sediment at equilibrium
            fw2 = Vbw / (Mbsed * kb + Mbbio * Kbs + Mbdoc * Kss + Vbw)

            ' Share of incoming chemical taken by the settling sediment, comparing its sorption
            ' capacity Msettled * kd with the water column's capacity Vws / fw1.
            fSettle = Msettled * kd / (Vws / fw1 + Msettled * kd)

            'conc in water column
            Cw1 = fw1 / Vws * ((1 - fSettle) * (RFLX1 + EFLX1) + mWater)

            'conc in benthic zone
            Cw2 = fw2 / Vbw * fSettle * (RFLX1 + EFLX1) + Cw2End

            ' Rate factor that doubles for every 10 degrees above 25 and halves for every 10
            ' below; at 15 it is 0.5.
            vTemp = 2 ^ ((TempAvg - 25) / 10)
            kb1 = kb10 * vTemp
            kb2 = kb20 * vTemp

            'Volatilization rate
            kv = WaterVol(vWind, TempK, FrmMain.MWT, HENRY, 0, 0) * Awater / Vws

            'Photolysis
            kc = 0.141 + 101 * CHL + 6.25 * (DOC1 / 1000) + 0.34 * css
            ' Mean light over the column relative to the surface, (1 - e^-x) / x with x = DFAC *
            ' kc * depth. Example: SUSED 30 and no CHL or DOC give kc ≈ 0.1512; with DFAC 1.19 and
            ' depth 1 m, x ≈ 0.18 and fDepth ≈ 0.915. Dividing by depth relies on the depth_min
            ' floor.
            fDepth = (1 - Math.Exp(-DFAC * kc * depth)) / DFAC / kc / depth
            ka = ka0 * fDepth * fCloud

            ' Burial moves benthic chemical away with settled sediment at a rate given by the
            ' sediment mass rate times kb, divided by the benthic capacity Vbw / fw2.
            If burialflag = 0 Then
                kBurial = 0
            Else
                kBurial = Msettled / Nhr * kb / (Vbw / fw2)
            End If

            ' Water-column loss: washout Qout / Vws, plus photolysis, hydrolysis and
            ' volatilization acting on the dissolved share fw1, plus biodegradation on the whole
            ' mass.
            kLoss1 = Qout / Vws + (ka + kh0 + kv) * fw1 + kb1
            kLoss2 = fw2 * kh0 + kb1 + kBurial
            ' Omega is the exchange rate per benthic depth. Theta is the benthic capacity over the
            ' water-column capacity, so the same exchange flux changes Cw1 Theta times as much per
            ' unit concentration difference.
            Omega = D_over_dx / benthic_depth
            Theta = Vbw / fw2 / (Vws / fw1)
            ' Coefficients of the linear system dCw1/dt = coefA * Cw1 + coefB * Cw2 and dCw2/dt =
            ' Omega * Cw1 + coefD * Cw2, which has constant coefficients within a step.
            coefA = -kLoss1 - Omega * Theta
            coefB = Omega * Theta
            coefD = -kLoss2 - Omega

            ' Eigenvalues of the 2x2 system. The discriminant equals (coefA - coefD)^2 + 4 * coefB
            ' * Omega, so the roots are real while coefB * Omega ≥ 0.
            vTemp = Math.Sqrt((coefA + coefD) ^ 2 - 4 * (coefD * coefA - coefB * Omega))
            root1 = (coefA + coefD + vTemp) / 2
            root2 = (coefA + coefD - vTemp) / 2
            ' F1 and F2 are the Cw2/Cw1 ratios of the two eigenvectors; this division needs coefB
            ' to be nonzero, so D_over_dx must be positive.
            F1 = (root1 - coefA) / coefB
            F2 = (root2 - coefA) / coefB
            ' X1 and Y1 are chosen so that X1 + Y1 = Cw1 and X1 * F1 + Y1 * F2 = Cw2 at the start
            ' of the step; dividing by root2 - root1 needs distinct roots.
            vTemp = coefB / (root2 - root1)
            X1 = vTemp * (F2 * Cw1 - Cw2)
            Y1 = -vTemp * (F1 * Cw1 - Cw2)

            ' End-of-step concentrations from the exact solution X1 * e^(root1 * t) + Y1 *
            ' e^(root2 * t).
            Cw1End = X1 * Math.Exp(root1 * Nhr) + Y1 * Math.Exp(root2 * Nhr)
            Cw2End = X1 * Math.Exp(root1 * Nhr) * F1 + Y1 * Math.Exp(root2 * Nhr) * F2
            ' Converts the dissolved concentration back to total water-column mass, the state
            ' carried into the next day.
            mWater = Vws / fw1 * Cw1End

            ' The step average of e^(r * t) is (e^(rT) - 1) / (rT), so each term's mean follows
            ' without sub-sampling; a zero root would divide by zero.
            Cw1Avg = X1 / (root1 * Nhr) * (Math.Exp(root1 * Nhr) - 1)
            Cw1Avg = Cw1Avg + Y1 / (root2 * Nhr) * (Math.Exp(root2 * Nhr) - 1)
            Cw2Avg = X1 / (root1 * Nhr) * (Math.Exp(root1 * Nhr) - 1) * F1
            Cw2Avg = Cw2Avg + Y1 / (root2 * Nhr) * (Math.Exp(root2 * Nhr) - 1) * F2

            ' Daily totals: outflow volume, suspended sediment carried out, and total chemical
            ' carried out (mean dissolved concentration over fw1, times outflow volume).
            sumOut += Qout * Nhr
            sumSedOut += css * Qout * Nhr
            sumRFLX += Cw1Avg / fw1 * (Qout * Nhr)
            sumDepth += depth
            sumCw1 += Cw1Avg
            sumCw2 += Cw2Avg
            If iTime = 1 Then vPeak = Cw1

            ' Output scaling reverses the ReadZTS input scaling: outflow by 100 / Afield, sediment
            ' by 1/1000, chemical by 1 / (10 * Afield). This keeps the written file in the same
            ' units as the file that was read.
            If blnZTS Then
                strContent = CStr(vDate.Year)
                strContent = strContent & FDstr(vDate.Month, 3, True, " ") & FDstr(vDate.Day, 3, True, " ") & "    "
                strContent &= FS(sumOut / Afield * 100, 14, 4, 3, True)
                strContent &= FS(sumSedOut / 1000, 14, 4, 3, True)
                strContent &= FS(sumRFLX / (10 * Afield), 14, 4, 3, True)
                strContent &= "   0.0000E+000   0.0000E+000   0.0000E+000"
                strContents(iDay + 2) = strContent
            Else
                strContent = FF(sumDepth / Ns, 7, 3, True, True) & "     ,"
                strContent = strContent & FS(sumCw1 / Ns, 12, 4, 3, True) & ","
                strContent = strContent & FS(sumCw2 / Ns, 12, 4, 3, True) & ","
                strContent = strContent & FS(vPeak, 12, 4, 3, True) & ","
                strContents(iDay + 4) = strContent
            End If
            vDate = vDate.AddDays(1)
        Next

        ' False overwrites any existing file, and the whole file is written at once after all days
        ' are computed.
        writer = New StreamWriter(OutputFile, False)
        strContent = Join(strContents, vbCrLf)
        writer.Write(strContent)
        writer.Close()
    End Sub

    ''' <summary>
    ''' Two-compartment scheme with Ns equal sub-steps per day. Each day's ZTS inputs are split
    ''' evenly over the sub-steps, and drift in column 0 is folded into the water-column chemical
    ''' input. Suspended sediment is tracked as a mass that gains eroded sediment, loses a settling
    ''' share, and is diluted by outflow. An optional solubility cap moves dissolved excess into a
    ''' separate pool that decays on its own and is added back to the masses.
    ''' </summary>
    Private Sub VVWM_Ralsalix8(ByVal Ns As Integer, ByVal kset As Single, ByVal OutputFile As String, ByVal blnSOLlimit As Boolean)
        Dim Nhr As Integer = 86400 / Ns

        Dim blnZTS As Boolean = False
        If Path.GetExtension(OutputFile) = ".ZTS" Then
            blnZTS = True
        End If

        Dim iDay, iTime As Integer
        Dim Vws, Cw1End, fw1, Cw1, Cw1Avg, vPeak, mWater, Msed, Mdoc, Mbio, Kws As Single
        Dim kd As Single = KOC / 1000 * FROC1
        Dim Kbs, vTemp, css, Vbw, Cw2End, fw2, Cw2, Cw2Avg, mBenthic, Mbsed, Mbdoc, Mbbio, Kss As Single
        Dim kb As Single = KOC / 1000 * FROC2
        Dim Msettled, fSettle, vPrcp, vEvap, vWind, TempK, TempAvg, vDVF5, RUN0 As Single
        Dim depth As Single = depth_0

        Vws = depth * Awater
        Msed = SUSED / 1000 * Vws

        vTemp = benthic_depth * Awater
        Vbw = vTemp * porosity
        Mbsed = vTemp * bulk_density * 1000
        Mbdoc = vTemp * DOC2 / 1000
        Mbbio = Awater * BNMAS / 1000

        Kws = 0.2114 * KOC / 1000
        Kss = KOC / 1000
        Kbs = 0.436 * (KOC / 0.35) ^ 0.907 / 1000

        Dim Qout, sumDepth, sumCw1, sumCw2, dCw1, dCw2, Cw1Over, Cw2Over, fOverAvg As Single
        Dim ka0 As Single = 0.693 / FrmMain.AQPHOT / 86400 'aqueous photolysis
        Dim kc, fDepth, fCloud, ka As Single
        Dim kh0 As Single = 0.693 / FrmMain.HYDRO / 86400 'hydrolysis
        Dim kv As Single
        Dim kb10 As Single = 0.693 / FrmMain.AERO_W / 86400 'aerobic
        Dim kb20 As Single = 0.693 / FrmMain.ANAER_W / 86400 'anaerobic
        Dim kb1, kb2, kBurial, vResid, fFlow, RFLX1, EFLX1, ESLS0, kLoss1, kLoss2, Omega, Theta As Single
        Dim coefA, coefB, coefC, coefD, F1, F2, root1, root2, X1, Y1, sumRFLX, sumEFLX, sumOut, sumSedOut As Single

        Dim strContent As String
        Dim strContents() As String
        If blnZTS Then
            ReDim strContents(DAYS + 2)
            strContents(0) = "generated by PREM module for water body simulation"
            strContents(2) = "Year Mo Dy         RUNF0         ESLS0         RFLX1         EFLX1         RFLX2         EFLX2"
        Else
            ReDim strContents(DAYS + 4)
            strContents(0) = " col 1: Daily Depth (m)"
            strContents(1) = " col 2: Daily Average Aqueous Conc. in Water Columm, kg/m3 "
            strContents(2) = " col 3: Daily Average Aqueous Conc. in Benthic Zone, kg/m3"
            strContents(3) = " col 4: Daily Peak Aqueous Conc. in Water Column, kg/m3"
            strContents(4) = "       22280 = Start Day (number of days since 1900)"
        End If

        Dim vDate As Date = New Date(1961, 1, 1)
        Dim writer As StreamWriter

        For iDay = 1 To DAYS
            RUN0 = ZTS(iDay, 1) / Ns
            ESLS0 = ZTS(iDay, 2) / Ns
            ' Drift enters together with the runoff chemical in every sub-step.
            RFLX1 = (ZTS(iDay, 0) + ZTS(iDay, 3)) / Ns
            EFLX1 = ZTS(iDay, 4) / Ns

            vPrcp = DVF(iDay, 1) / 100 / Ns
            vEvap = DVF(iDay, 2) / 100 * 0.7 / Ns
            TempK = DVF(iDay, 3) + 273.15
            vWind = DVF(iDay, 4) / 100
            vDVF5 = DVF(iDay, 5)
            TempAvg = DVF(iDay, 6)

            sumSedOut = 0
            sumOut = 0
            sumRFLX = 0
            sumEFLX = 0
            sumDepth = 0
            sumCw1 = 0
            sumCw2 = 0

            ' Depth, sediment and chemical masses carry from sub-step to sub-step and from day to
            ' day; only the sums reset daily.
            For iTime = 1 To Ns
                depth += RUN0 + vPrcp - vEvap
                Vws = depth * Awater
                Qout = 0
                fFlow = 1
                If depth < 0 Then
                    depth = depth_min
                    Vws = depth * Awater
                ElseIf depth > depth_max Then
                    ' Overflow is spread over the sub-step length Nhr, so Qout * Nhr is exactly
                    ' the excess volume.
                    Qout = (depth - depth_max) * Awater / Nhr
                    depth = depth_max
                    Vws = depth * Awater
                    ' fFlow = min(1, 2 * Vws / (Vws + outflow volume)) slows settling and in-pond
                    ' losses when a step's outflow exceeds the standing volume. Example: Vws 100
                    ' m3 with 300 m3 out gives 0.5; with no outflow it is 2, capped at 1.
                    vResid = 2 * Nhr * Vws / (Vws + Qout * Nhr)
                    fFlow = Math.Min(1.0F, vResid / Nhr)
                End If

                ' Sediment mass rises by the sub-step's eroded input before settling is applied.
                Msed += ESLS0
                ' kset is split over Ns sub-steps here, so it acts as a daily rate.
                fSettle = 1 - Math.Exp(-kset / Ns)
                ' Only sediment above the SUSED / 1000 level settles, so a concentration at or
                ' below it yields a negative value, which is clamped to zero. Example: Msed 100,
                ' SUSED / 1000 * Vws = 30, fSettle 0.3 and fFlow 1 give 21 settled.
                Msettled = (Msed - SUSED / 1000 * Vws) * fSettle * fFlow
                If Msettled < 0 Then Msettled = 0
                ' The remaining sediment is spread over standing plus outflow volume; keeping only
                ' css * Vws removes the share that left with the outflow.
                css = (Msed - Msettled) / (Vws + Qout * Nhr)
                Msed = css * Vws

                Mdoc = Vws * DOC1 / 1000
                Mbio = Vws * PLMAS / 1000

                'Proportions of chemical in the water and sediment at equilibrium
                fw1 = Vws / (Msed * kd + Mbio * Kbs + Mdoc * Kws + Vws)

                'Proportions of chemical in the benthic region and sediment at equilibrium
                fw2 = Vbw / (Mbsed * kb + Mbbio * Kbs + Mbdoc * Kss + Vbw)

                ' New chemical is added to the carried mass before partitioning, so Cw1 is the
                ' concentration just after the input.
                mWater += RFLX1 + EFLX1
                ' Dissolved concentrations come from total mass times the dissolved fraction per
                ' volume.
                Cw1 = fw1 / Vws * mWater
                Cw2 = fw2 / Vbw * mBenthic

                Cw1Over = 0
                Cw2Over = 0
                If blnSOLlimit Then
                    ' Excess above SOLppk is turned back into total mass (divided by fw1, times
                    ' Vws) and expressed per unit of suspended sediment. Msed must be positive for
                    ' this division.
                    If Cw1 > SOLppk Then
                        'correct if the concentration is larger than apparent solubility, assume suspended solids are also at the max. level
                        Cw1Over = (Cw1 - SOLppk) / fw1 * Vws / Msed
                        Cw1 = SOLppk
                    End If

                    ' The benthic excess is expressed the same way, per unit of benthic sediment
                    ' mass.
                    If Cw2 > SOLppk Then
                        Cw2Over = (Cw2 - SOLppk) / fw2 * Vbw / Mbsed
                        Cw2 = SOLppk
                    End If
                End If

                vTemp = 2 ^ ((TempAvg - 25) / 10)
                kb1 = kb10 * vTemp
                kb2 = kb20 * vTemp

                'Volatilization rate
                kv = WaterVol(vWind, TempK, FrmMain.MWT, HENRY, 0, 0) * Awater / Vws

                'Photolysis
                kc = 0.141 + 101 * CHL + 6.25 * (DOC1 / 1000) + 0.34 * css
                fDepth = (1 - Math.Exp(-DFAC * kc * depth)) / DFAC / kc / depth
                ' Column 5 of DVF lowers photolysis linearly: a value of 10 gives 1 - 0.56 = 0.44.
                fCloud = 1 - 0.056 * vDVF5
                ka = ka0 * fDepth * fCloud

                If burialflag = 0 Then
                    kBurial = 0
                Else
                    kBurial = Msettled / Nhr * kb / (Vbw / fw2)
                End If

                ' fFlow scales degradation, photolysis and volatilization in the water column but
                ' not washout.
                kLoss1 = Qout / Vws + (ka + kh0 + kv) * fw1 * fFlow + kb1 * fFlow
                ' Benthic loss is hydrolysis on the dissolved share, temperature-scaled anaerobic
                ' biodegradation and burial.
                kLoss2 = fw2 * kh0 + kb2 + kBurial
                Omega = D_over_dx / benthic_depth
                Theta = Vbw / fw2 / (Vws / fw1)
                coefA = -kLoss1 - Omega * Theta
                coefB = Omega * Theta
                coefC = Omega
                coefD = -kLoss2 - Omega
                ' Chemical sorbed to settling sediment leaves the water column (coefA) and enters
                ' the benthic zone (coefC). The two terms are one mass flux, Msettled / Nhr * kd *
                ' Cw1, expressed in each compartment's concentration.
                coefA -= Msettled / Nhr * kd * (fw1 / Vws)
                coefC += Msettled / Nhr * kd * (fw2 / Vbw)

                vTemp = Math.Sqrt((coefA + coefD) ^ 2 - 4 * (coefD * coefA - coefB * coefC))
                root1 = (coefA + coefD + vTemp) / 2
                root2 = (coefA + coefD - vTemp) / 2
                F1 = (root1 - coefA) / coefB
                F2 = (root2 - coefA) / coefB
                vTemp = coefB / (root2 - root1)
                X1 = vTemp * (F2 * Cw1 - Cw2)
                Y1 = -vTemp * (F1 * Cw1 - Cw2)

                Cw1End = X1 * Math.Exp(root1 * Nhr) + Y1 * Math.Exp(root2 * Nhr)
                Cw2End = X1 * Math.Exp(root1 * Nhr) * F1 + Y1 * Math.Exp(root2 * Nhr) * F2
                Cw1Avg = X1 / (root1 * Nhr) * (Math.Exp(root1 * Nhr) - 1)
                Cw1Avg = Cw1Avg + Y1 / (root2 * Nhr) * (Math.Exp(root2 * Nhr) - 1)
                Cw2Avg = X1 / (root1 * Nhr) * (Math.Exp(root1 * Nhr) - 1) * F1
                Cw2Avg = Cw2Avg + Y1 / (root2 * Nhr) * (Math.Exp(root2 * Nhr) - 1) * F2

                ' Total masses carried to the next sub-step come from the capped end
                ' concentrations; any excess is added back below.
                mWater = Cw1End / fw1 * Vws
                mBenthic = Cw2End / fw2 * Vbw

                sumOut += Qout * Nhr
                sumDepth += depth
                sumSedOut += css * (Qout * Nhr)
                ' Mean dissolved concentration times outflow volume is dissolved mass out. Scaling
                ' it by 1/fw1 - 1 gives the non-dissolved share that left with it.
                vTemp = Cw1Avg * (Qout * Nhr)
                sumRFLX += vTemp
                sumEFLX += vTemp * (1 / fw1 - 1)
                sumCw1 += Cw1Avg
                sumCw2 += Cw2Avg
                If iTime = 1 Then vPeak = Cw1

                ' The excess pool decays by washout with sediment, biodegradation and settling,
                ' and its settled part feeds the benthic excess. Surviving amounts are converted
                ' back to mass through the sediment masses; the washed-out part adds to sumEFLX.
                If Cw1Over > 0 Or Cw2Over > 0 Then
                    ' Rates per unit sediment mass: outflow of suspended sediment, biodegradation,
                    ' and settling.
                    coefA = -(css * Qout + kb1 * Msed + Msettled / Nhr) / Msed
                    coefC = Msettled / Nhr / Mbsed
                    coefD = -(kb2 * Mbsed + Msettled / Nhr) / Mbsed
                    ' Closed-form solution of dx/dt = coefA * x for the water excess and dy/dt =
                    ' coefC * x + coefD * y for the benthic excess. It needs coefA ≠ coefD and
                    ' coefA ≠ 0.
                    dCw1 = Cw1Over * Math.Exp(coefA * Nhr)
                    vTemp = coefC * Cw1Over / (coefA - coefD)
                    dCw2 = vTemp * Math.Exp(coefA * Nhr) + (Cw2Over - vTemp) * Math.Exp(coefD * Nhr)
                    ' Step-average of the water excess, used for the amount carried out with the
                    ' outflowing sediment.
                    fOverAvg = Cw1Over * (Math.Exp(coefA * Nhr) - 1) / (coefA * Nhr)
                    mWater += dCw1 * Msed
                    mBenthic += dCw2 * Mbsed
                    sumEFLX += css * (Qout * Nhr) * fOverAvg
                End If
            Next

            If blnZTS Then
                strContent = CStr(vDate.Year)
                strContent = strContent & FDstr(vDate.Month, 3, True, " ") & FDstr(vDate.Day, 3, True, " ") & "    "
                ' The daily row uses the same reversed scalings as VVWM, plus a nonzero EFLX1
                ' column.
                strContent &= FS(sumOut / Afield * 100, 14, 4, 3, True)
                strContent &= FS(sumSedOut / 1000, 14, 4, 3, True)
                strContent &= FS(sumRFLX / (10 * Afield), 14, 4, 3, True)
                strContent &= FS(sumEFLX / (10 * Afield), 14, 4, 3, True)
                strContent &= "   0.0000E+000   0.0000E+000"
                strContents(iDay + 2) = strContent
            Else
                strContent = FF(sumDepth / Ns, 7, 3, True, True) & "     ,"
                strContent = strContent & FS(sumCw1 / Ns, 12, 4, 3, True) & ","
                strContent = strContent & FS(sumCw2 / Ns, 12, 4, 3, True) & ","
                strContent = strContent & FS(vPeak, 12, 4, 3, True) & ","
                strContents(iDay + 4) = strContent
            End If
            vDate = vDate.AddDays(1)
        Next

        writer = New StreamWriter(OutputFile, False)
        strContent = Join(strContents, vbCrLf)
        writer.Write(strContent)
        writer.Close()
    End Sub

    ''' <summary>
    ''' Generalizes VVWM_Ralsalix8 to a step of Ts seconds and three modes chosen by strSimMode.
    ''' "PWC" writes the daily flux file and "POND" the daily depth and concentration table. "EVENT"
    ''' makes one pass over the hourly rows in ZTS, starting from the row-0 masses and writing one
    ''' comma-separated line per step. In daily modes, each day's runoff, sediment and chemical
    ''' enter during the first hours, set by rainfall, and drift enters in the first two steps.
    ''' </summary>
    Private Sub VVWM_Ralsalix9(ByVal Ts As Integer, ByVal kset As Single, ByVal OutputFile As String, ByVal blnSOLlimit As Boolean, _
                          ByVal css0ppm As Single, Optional ByVal strSimMode As String = "PWC")
        Dim nDays, nSteps As Integer
        Dim vPeak, mWater, mBenthic As Single
        Dim iDay, iStep As Integer
        Dim Vws, Cw1End, fw1, Cw1, Cw1Avg, Msed, Mdoc, Mbio, Kws As Single
        Dim kd As Single = KOC / 1000 * FROC1
        Dim Kbs, vTemp, css, Vbw, Cw2End, fw2, Cw2, Cw2Avg, Mbsed, Mbdoc, Mbbio, Kss As Single
        Dim kb As Single = KOC / 1000 * FROC2
        Dim Msettled, fSettle, vPrcp, vEvap, vWind, TempK, TempAvg, vDVF5, vRunoff As Single
        Dim depth As Single = depth_0

        Vws = depth * Awater
        ' The starting suspended concentration comes from the argument, while settling relaxes
        ' toward cssEq from SUSED.
        css = css0ppm / 1000
        Msed = css * Vws

        Dim Qout, sumDepth, sumCw1, sumCw2, dCw1, dCw2, Cw1Over, Cw2Over, fOverAvg As Single
        Dim cssEq As Single = SUSED / 1000

        vTemp = benthic_depth * Awater
        Vbw = vTemp * porosity
        Mbsed = vTemp * bulk_density * 1000
        Mbdoc = vTemp * DOC2 / 1000
        Mbbio = Awater * BNMAS / 1000

        Kws = 0.2114 * KOC / 1000
        Kss = KOC / 1000
        Kbs = 0.436 * (KOC / 0.35) ^ 0.907 / 1000

        Dim ka0 As Single = 0.693 / FrmMain.AQPHOT / 86400 'aqueous photolysis
        Dim kc, fDepth, fCloud, ka As Single
        Dim kh0 As Single = 0.693 / FrmMain.HYDRO / 86400 'hydrolysis
        Dim kv As Single
        Dim kb10 As Single = 0.693 / FrmMain.AERO_W / 86400 'aerobic
        Dim kb20 As Single = 0.693 / FrmMain.ANAER_W / 86400 'anaerobic
        Dim kb1, kb2, kBurial, vResid, fFlow, vRFLX, vEFLX, vESLS, kLoss1, kLoss2, Omega, Theta As Single
        Dim coefA, coefB, coefC, coefD, F1, F2, root1, root2, X1, Y1, sumRFLX, sumEFLX, sumOut, sumSedOut As Single

        Dim strContent As String
        Dim strContents() As String
        Dim vMassIn(), vWaterIn(), vSedIn() As Single
        Dim vDrift As Single
        Dim nHours As Integer
        Dim vDate As Date
        Dim writer As StreamWriter

        ' strSimMode must be one of the three keys, since only they set nDays, nSteps and the
        ' output array.
        Select Case strSimMode
            Case "PWC"
                nDays = DAYS
                nSteps = 86400 / Ts
                ReDim strContents(DAYS + 2)
                strContents(0) = "generated by PREM module for water body simulation"
                strContents(2) = "Year Mo Dy         RUNF0         ESLS0         RFLX1         EFLX1         RFLX2         EFLX2"
            Case "POND"
                nDays = DAYS
                nSteps = 86400 / Ts
                ReDim strContents(DAYS + 4)
                strContents(0) = " col 1: Daily Depth (m)"
                strContents(1) = " col 2: Daily Average Aqueous Conc. in Water Columm, kg/m3 "
                strContents(2) = " col 3: Daily Average Aqueous Conc. in Benthic Zone, kg/m3"
                strContents(3) = " col 4: Daily Peak Aqueous Conc. in Water Column, kg/m3"
                strContents(4) = "       22280 = Start Day (number of days since 1900)"
            Case "EVENT"
                nDays = 1
                ' Rows 1 to the upper bound are the steps; row 0 holds the starting masses read
                ' below.
                nSteps = ZTS.GetUpperBound(0)
                ' One output line per step, stored at index iStep - 1.
                ReDim strContents(nSteps - 1)
                mWater = ZTS(0, 3)
                mBenthic = ZTS(0, 4)
        End Select

        ' Per-step input arrays, refilled each day (daily modes) or once (EVENT), then consumed by
        ' the step loop.
        ReDim vMassIn(nSteps)
        ReDim vWaterIn(nSteps)
        ReDim vSedIn(nSteps)

        vDate = New Date(1961, 1, 1)
        For iDay = 1 To nDays
            ' EVENT mode takes per-step inputs straight from ZTS and uses fixed weather: no
            ' evaporation, 298.15 K, wind 2 and no photolysis reduction.
            If strSimMode = "EVENT" Then
                For iStep = 1 To nSteps
                    vWaterIn(iStep) = ZTS(iStep, 1)
                    vSedIn(iStep) = ZTS(iStep, 2)
                    vMassIn(iStep) = ZTS(iStep, 3) + ZTS(iStep, 4)
                Next
                vEvap = 0
                TempK = 298.15
                vWind = 2
                vDVF5 = 0
                TempAvg = 25
            Else
                vDrift = ZTS(iDay, 0)
                vRunoff = ZTS(iDay, 1)
                vESLS = ZTS(iDay, 2)
                vRFLX = ZTS(iDay, 3)
                vEFLX = ZTS(iDay, 4)

                vPrcp = DVF(iDay, 1) / 100
                ' Rainfall sets how many hours the day's inputs are spread over: no rain gives 12
                ' hours, otherwise one hour per 0.002, rounded and clamped to 1 to 24. Example:
                ' 0.015 gives 7.5, which CInt rounds to 8.
                If vPrcp = 0 Then
                    nHours = 12
                Else
                    nHours = CInt(vPrcp / 0.002)
                    If nHours = 0 Then nHours = 1
                    If nHours > 24 Then nHours = 24
                End If

                For iStep = 1 To nSteps
                    vWaterIn(iStep) = 0
                    vSedIn(iStep) = 0
                    vMassIn(iStep) = 0
                    ' Steps whose end time falls within nHours share the inputs equally. With Ts
                    ' 3600 and nHours 8, steps 1 to 8 each get 1/8 and steps 9 to 24 get none.
                    If iStep * (Ts / 3600) <= nHours Then
                        vWaterIn(iStep) = (vPrcp + vRunoff) / nHours
                        vSedIn(iStep) = vESLS / nHours
                        vMassIn(iStep) = (vRFLX + vEFLX) / nHours
                    End If
                    ' Drift is added to steps 1 and 2; with Ts 3600 the divisor is 2, so each step
                    ' gets half of the day's drift.
                    If iStep <= 2 Then
                        vMassIn(iStep) += vDrift / Math.Max(1, 2 * (3600 / Ts))
                    End If
                Next

                ' Evaporation is spread evenly over every step of the day.
                vEvap = DVF(iDay, 2) / 100 * 0.7 / nSteps
                TempK = DVF(iDay, 3) + 273.15
                vWind = DVF(iDay, 4) / 100
                vDVF5 = DVF(iDay, 5)
                TempAvg = DVF(iDay, 6)
            End If

            sumSedOut = 0
            sumOut = 0
            sumRFLX = 0
            sumEFLX = 0
            sumDepth = 0
            sumCw1 = 0
            sumCw2 = 0

            For iStep = 1 To nSteps
                depth += vWaterIn(iStep) - vEvap
                If strSimMode = "EVENT" Then
                    ' In EVENT mode, ZTS column 0 is an outflow volume per step. It is turned into
                    ' a rate and lowers depth by volume / Awater, with no spill level applied.
                    Qout = ZTS(iStep, 0) / Ts
                    depth -= Qout * Ts / Awater
                    If depth < 0 Then depth = depth_min
                Else
                    Qout = 0
                    ' Daily modes spill above depth_max over the step length Ts.
                    If depth < 0 Then
                        depth = depth_min
                    ElseIf depth > depth_max Then
                        Qout = (depth - depth_max) * Awater / Ts
                        depth = depth_max
                    End If
                End If

                Vws = depth * Awater
                ' Same residence-based damping as in VVWM_Ralsalix8, computed every step because
                ' EVENT mode can have outflow at any depth.
                vResid = 2 * Ts * Vws / (Vws + Qout * Ts)
                fFlow = Math.Min(1.0F, vResid / Ts)

                Msed += vSedIn(iStep)
                ' kset is per second here and is multiplied by Ts: with kset 1E-04 and Ts 3600, 1
                ' - e^-0.36 ≈ 0.30 of the excess settles.
                fSettle = 1 - Math.Exp(-kset * Ts)
                ' Excess is measured above cssEq, and a negative result is clamped to zero on the
                ' next line.
                Msettled = (Msed - cssEq * Vws) * fSettle * fFlow
                If Msettled < 0 Then Msettled = 0
                ' The outflow takes its share of the remaining sediment, as in VVWM_Ralsalix8.
                css = (Msed - Msettled) / (Vws + Qout * Ts)
                Msed = css * Vws

                Mdoc = Vws * DOC1 / 1000
                Mbio = Vws * PLMAS / 1000

                'Proportions of chemical in the water and sediment at equilibrium
                fw1 = Vws / (Msed * kd + Mbio * Kbs + Mdoc * Kws + Vws)

                'Proportions of chemical in the benthic region and sediment at equilibrium
                fw2 = Vbw / (Mbsed * kb + Mbbio * Kbs + Mbdoc * Kss + Vbw)

                ' Inputs enter before partitioning, so the first step's Cw1 includes any drift.
                mWater += vMassIn(iStep)
                Cw1 = fw1 / Vws * mWater
                Cw2 = fw2 / Vbw * mBenthic

                Cw1Over = 0
                Cw2Over = 0
                If blnSOLlimit Then
                    If Cw1 > SOLppk Then
                        'correct if the concentration is larger than apparent solubility, assume suspended solids are also at the max. level
                        Cw1Over = (Cw1 - SOLppk) / fw1 * Vws / Msed
                        Cw1 = SOLppk
                    End If

                    If Cw2 > SOLppk Then
                        Cw2Over = (Cw2 - SOLppk) / fw2 * Vbw / Mbsed
                        Cw2 = SOLppk
                    End If
                End If

                vTemp = 2 ^ ((TempAvg - 25) / 10)
                kb1 = kb10 * vTemp
                kb2 = kb20 * vTemp

                'Volatilization rate
                kv = WaterVol(vWind, TempK, FrmMain.MWT, HENRY, 0, 0) * Awater / Vws

                'Photolysis
                kc = 0.141 + 101 * CHL + 6.25 * (DOC1 / 1000) + 0.34 * css
                fDepth = (1 - Math.Exp(-DFAC * kc * depth)) / DFAC / kc / depth
                fCloud = 1 - 0.056 * vDVF5
                ka = ka0 * fDepth * fCloud

                If burialflag = 0 Then
                    kBurial = 0
                Else
                    ' Burial uses the per-second sediment rate Msettled / Ts.
                    kBurial = Msettled / Ts * kb / (Vbw / fw2)
                End If

                ' Loss and exchange terms match VVWM_Ralsalix8, with Ts in place of Nhr.
                kLoss1 = Qout / Vws + (ka + kh0 + kv) * fw1 * fFlow + kb1 * fFlow
                kLoss2 = fw2 * kh0 + kb2 + kBurial
                Omega = D_over_dx / benthic_depth
                Theta = Vbw / fw2 / (Vws / fw1)
                coefA = -kLoss1 - Omega * Theta
                coefB = Omega * Theta
                coefC = Omega
                coefD = -kLoss2 - Omega
                ' The settling transfer is one mass flux written in each compartment's
                ' concentration.
                coefA -= Msettled / Ts * kd * (fw1 / Vws)
                coefC += Msettled / Ts * kd * (fw2 / Vbw)

                vTemp = Math.Sqrt((coefA + coefD) ^ 2 - 4 * (coefD * coefA - coefB * coefC))
                root1 = (coefA + coefD + vTemp) / 2
                root2 = (coefA + coefD - vTemp) / 2
                F1 = (root1 - coefA) / coefB
                F2 = (root2 - coefA) / coefB
                vTemp = coefB / (root2 - root1)
                X1 = vTemp * (F2 * Cw1 - Cw2)
                Y1 = -vTemp * (F1 * Cw1 - Cw2)

                Cw1End = X1 * Math.Exp(root1 * Ts) + Y1 * Math.Exp(root2 * Ts)
                Cw2End = X1 * Math.Exp(root1 * Ts) * F1 + Y1 * Math.Exp(root2 * Ts) * F2
                Cw1Avg = X1 / (root1 * Ts) * (Math.Exp(root1 * Ts) - 1)
                Cw1Avg = Cw1Avg + Y1 / (root2 * Ts) * (Math.Exp(root2 * Ts) - 1)
                Cw2Avg = X1 / (root1 * Ts) * (Math.Exp(root1 * Ts) - 1) * F1
                Cw2Avg = Cw2Avg + Y1 / (root2 * Ts) * (Math.Exp(root2 * Ts) - 1) * F2

                mWater = Cw1End / fw1 * Vws
                mBenthic = Cw2End / fw2 * Vbw

                sumOut += Qout * Ts
                sumDepth += depth
                sumSedOut += css * (Qout * Ts)
                vTemp = Cw1Avg * (Qout * Ts)
                sumRFLX += vTemp
                sumEFLX += vTemp * (1 / fw1 - 1)
                sumCw1 += Cw1Avg
                sumCw2 += Cw2Avg
                If iStep = 1 Then vPeak = Cw1

                If Cw1Over > 0 Or Cw2Over > 0 Then
                    coefA = -(css * Qout + kb1 * Msed + Msettled / Ts) / Msed
                    coefC = Msettled / Ts / Mbsed
                    coefD = -(kb2 * Mbsed + Msettled / Ts) / Mbsed
                    dCw1 = Cw1Over * Math.Exp(coefA * Ts)
                    vTemp = coefC * Cw1Over / (coefA - coefD)
                    dCw2 = vTemp * Math.Exp(coefA * Ts) + (Cw2Over - vTemp) * Math.Exp(coefD * Ts)
                    fOverAvg = Cw1Over * (Math.Exp(coefA * Ts) - 1) / (coefA * Ts)
                    mWater += dCw1 * Msed
                    mBenthic += dCw2 * Mbsed
                    sumEFLX += css * (Qout * Ts) * fOverAvg
                End If

                ' Step line fields: outflow volume, sediment carried out (end-of-step css),
                ' chemical carried out, settled sediment, a fixed NA, water and benthic masses
                ' after this step, and css * 1000.
                If strSimMode = "EVENT" Then
                    vTemp = Qout * Ts
                    strContent = CStr(vTemp)
                    strContent = strContent & "," & CStr(css * vTemp)
                    strContent = strContent & "," & CStr(Cw1Avg / fw1 * vTemp)
                    strContent = strContent & "," & CStr(Msettled)
                    strContent &= ",NA"
                    strContent = strContent & "," & CStr(mWater)
                    strContent = strContent & "," & CStr(mBenthic)
                    strContent = strContent & "," & CStr(css * 1000)
                    strContents(iStep - 1) = strContent
                End If
            Next

            ' Daily rows are written only in the two daily modes. POND averages depth and
            ' concentrations over nSteps and reports the first-step concentration as the peak.
            Select Case strSimMode
                Case "PWC"
                    strContent = CStr(vDate.Year)
                    strContent = strContent & FDstr(vDate.Month, 3, True, " ") & FDstr(vDate.Day, 3, True, " ") & "    "
                    strContent &= FS(sumOut / Afield * 100, 14, 4, 3, True)
                    strContent &= FS(sumSedOut / 1000, 14, 4, 3, True)
                    strContent &= FS(sumRFLX / (10 * Afield), 14, 4, 3, True)
                    strContent &= FS(sumEFLX / (10 * Afield), 14, 4, 3, True)
                    strContent &= "   0.0000E+000   0.0000E+000"
                    strContents(iDay + 2) = strContent
                Case "POND"
                    strContent = FF(sumDepth / nSteps, 7, 3, True, True) & "     ,"
                    strContent = strContent & FS(sumCw1 / nSteps, 12, 4, 3, True) & ","
                    strContent = strContent & FS(sumCw2 / nSteps, 12, 4, 3, True) & ","
                    strContent = strContent & FS(vPeak, 12, 4, 3, True) & ","
                    strContents(iDay + 4) = strContent
            End Select
            vDate = vDate.AddDays(1)
        Next

        ' Every mode writes its whole array at once, overwriting any existing file.
        writer = New StreamWriter(OutputFile, False)
        strContent = Join(strContents, vbCrLf)
        writer.Write(strContent)
        writer.Close()
    End Sub

    ''' <summary>
    ''' Same as VVWM_Ralsalix9 except for suspended sediment. Instead of removing a fraction of the
    ''' excess in one jump, it solves dcss/dt = coefA * css + coefB exactly over each step, with
    ''' washout and a depth-dependent settling rate toward cssEq. The step-average concentration
    ''' then drives sediment mass, settled mass, sorption and light attenuation.
    ''' </summary>
    Private Sub VVWM_Ralsalix10(ByVal Ts As Integer, ByVal vfall As Single, ByVal OutputFile As String, ByVal blnSOLlimit As Boolean, _
                           ByVal css0ppm As Single, Optional ByVal strSimMode As String = "PWC")
        Dim nDays, nSteps As Integer
        Dim vPeak, mWater, mBenthic As Single
        Dim iDay, iStep As Integer
        Dim Vws, Cw1End, fw1, Cw1, Cw1Avg, Msed, Mdoc, Mbio, Kws As Single
        Dim kd As Single = KOC / 1000 * FROC1
        Dim Kbs, vTemp, css, Vbw, Cw2End, fw2, Cw2, Cw2Avg, Mbsed, Mbdoc, Mbbio, Kss As Single
        Dim kb As Single = KOC / 1000 * FROC2
        Dim Msettled, vPrcp, vEvap, vWind, TempK, TempAvg, vDVF5, vRunoff As Single
        Dim depth As Single = depth_0

        Vws = depth * Awater
        css = css0ppm / 1000
        ' Starting suspended concentration from the argument, so a run may begin above or below
        ' cssEq.
        Msed = css * Vws

        Dim Qout, sumDepth, sumCw1, sumCw2, dCw1, dCw2, Cw1Over, Cw2Over, fOverAvg, cssAvg As Single
        Dim cssEq As Single = SUSED / 1000

        vTemp = benthic_depth * Awater
        Vbw = vTemp * porosity
        Mbsed = vTemp * bulk_density * 1000
        Mbdoc = vTemp * DOC2 / 1000
        Mbbio = Awater * BNMAS / 1000

        Kws = 0.2114 * KOC / 1000
        Kss = KOC / 1000
        Kbs = 0.436 * (KOC / 0.35) ^ 0.907 / 1000

        Dim ka0 As Single = 0.693 / FrmMain.AQPHOT / 86400 'aqueous photolysis
        Dim kc, fDepth, fCloud, ka As Single
        Dim kh0 As Single = 0.693 / FrmMain.HYDRO / 86400 'hydrolysis
        Dim kv As Single
        Dim kb10 As Single = 0.693 / FrmMain.AERO_W / 86400 'aerobic
        Dim kb20 As Single = 0.693 / FrmMain.ANAER_W / 86400 'anaerobic
        Dim kb1, kb2, kBurial, vResid, fFlow, vRFLX, vEFLX, vESLS, kLoss1, kLoss2, Omega, Theta As Single
        Dim coefA, coefB, coefC, coefD, F1, F2, root1, root2, X1, Y1, sumRFLX, sumEFLX, sumOut, sumSedOut As Single

        Dim strContent As String
        Dim strContents() As String
        Dim vMassIn(), vWaterIn(), vSedIn() As Single
        Dim vDrift, kSettle As Single
        Dim nHours As Integer
        Dim vDate As Date
        Dim writer As StreamWriter

        Select Case strSimMode
            Case "PWC"
                nDays = DAYS
                nSteps = 86400 / Ts
                ReDim strContents(DAYS + 2)
                strContents(0) = "generated by PREM module for water body simulation"
                strContents(2) = "Year Mo Dy         RUNF0         ESLS0         RFLX1         EFLX1         RFLX2         EFLX2"
            Case "POND"
                nDays = DAYS
                nSteps = 86400 / Ts
                ReDim strContents(DAYS + 4)
                strContents(0) = " col 1: Daily Depth (m)"
                strContents(1) = " col 2: Daily Average Aqueous Conc. in Water Columm, kg/m3 "
                strContents(2) = " col 3: Daily Average Aqueous Conc. in Benthic Zone, kg/m3"
                strContents(3) = " col 4: Daily Peak Aqueous Conc. in Water Column, kg/m3"
                strContents(4) = "       22280 = Start Day (number of days since 1900)"
            Case "EVENT"
                nDays = 1
                nSteps = ZTS.GetUpperBound(0)
                ReDim strContents(nSteps - 1)
                mWater = ZTS(0, 3)
                mBenthic = ZTS(0, 4)
        End Select

        ReDim vMassIn(nSteps)
        ReDim vWaterIn(nSteps)
        ReDim vSedIn(nSteps)

        vDate = New Date(1961, 1, 1)
        For iDay = 1 To nDays
            If strSimMode = "EVENT" Then
                For iStep = 1 To nSteps
                    vWaterIn(iStep) = ZTS(iStep, 1)
                    vSedIn(iStep) = ZTS(iStep, 2)
                    vMassIn(iStep) = ZTS(iStep, 3) + ZTS(iStep, 4)
                Next
                vEvap = 0
                TempK = 298.15
                vWind = 2
                vDVF5 = 0
                TempAvg = 25
            Else
                vDrift = ZTS(iDay, 0)
                vRunoff = ZTS(iDay, 1)
                vESLS = ZTS(iDay, 2)
                vRFLX = ZTS(iDay, 3)
                vEFLX = ZTS(iDay, 4)

                vPrcp = DVF(iDay, 1) / 100
                If vPrcp = 0 Then
                    nHours = 12
                Else
                    nHours = CInt(vPrcp / 0.002)
                    If nHours = 0 Then nHours = 1
                    If nHours > 24 Then nHours = 24
                End If

                For iStep = 1 To nSteps
                    vWaterIn(iStep) = 0
                    vSedIn(iStep) = 0
                    vMassIn(iStep) = 0
                    If iStep * (Ts / 3600) <= nHours Then
                        vWaterIn(iStep) = (vPrcp + vRunoff) / nHours
                        vSedIn(iStep) = vESLS / nHours
                        vMassIn(iStep) = (vRFLX + vEFLX) / nHours
                    End If
                    If iStep <= 2 Then
                        vMassIn(iStep) += vDrift / Math.Max(1, 2 * (3600 / Ts))
                    End If
                Next

                vEvap = DVF(iDay, 2) / 100 * 0.7 / nSteps
                TempK = DVF(iDay, 3) + 273.15
                vWind = DVF(iDay, 4) / 100
                vDVF5 = DVF(iDay, 5)
                TempAvg = DVF(iDay, 6)
            End If

            sumSedOut = 0
            sumOut = 0
            sumRFLX = 0
            sumEFLX = 0
            sumDepth = 0
            sumCw1 = 0
            sumCw2 = 0

            For iStep = 1 To nSteps
                depth += vWaterIn(iStep) - vEvap
                If strSimMode = "EVENT" Then
                    Qout = ZTS(iStep, 0) / Ts
                    depth -= Qout * Ts / Awater
                    If depth < 0 Then depth = depth_min
                Else
                    Qout = 0
                    If depth < 0 Then
                        depth = depth_min
                    ElseIf depth > depth_max Then
                        Qout = (depth - depth_max) * Awater / Ts
                        depth = depth_max
                    End If
                End If

                Vws = depth * Awater
                vResid = 2 * Ts * Vws / (Vws + Qout * Ts)
                fFlow = Math.Min(1.0F, vResid / Ts)

                'settling of suspended sediment
                If css <= cssEq Then
                    ' Settling is switched off while the start-of-step css is at or below cssEq,
                    ' so the concentration is never pulled up toward cssEq.
                    kSettle = 0
                Else
                    ' Rate is 1.055 * fall speed / depth: vfall 1.14E-05 at depth 0.2 m gives
                    ' about 6.0E-05 per second.
                    kSettle = 1.055 * vfall / depth
                End If
                ' Linear equation for css: outflow and settling remove sediment, and inflow plus
                ' the cssEq settling floor add it back.
                coefA = -(Qout / Vws + kSettle)
                coefB = vSedIn(iStep) / Ts / Vws + cssEq * kSettle
                ' With no outflow and no settling the solution is linear, and the average is the
                ' midpoint between the start and end values.
                If coefA = 0 Then
                    vTemp = css
                    css = coefB * Ts + vTemp
                    cssAvg = coefB * Ts / 2 + vTemp
                Else
                    ' Exact solution relaxing toward -coefB / coefA; the start value is offset by
                    ' coefB / coefA before the exponential decay.
                    vTemp = css + coefB / coefA
                    css = vTemp * Math.Exp(coefA * Ts) - coefB / coefA
                    ' Step average of the same solution, using (e^(aT) - 1) / (aT).
                    cssAvg = vTemp / coefA / Ts * (Math.Exp(coefA * Ts) - 1) - coefB / coefA
                End If
                ' The average concentration, not the end value, sets the sediment mass used for
                ' sorption in this step.
                Msed = cssAvg * Vws
                ' Settled mass over the step is the average excess times volume, settling rate and
                ' step length; with kSettle 0 it is zero.
                Msettled = (cssAvg - cssEq) * Vws * kSettle * Ts

                Mdoc = Vws * DOC1 / 1000
                Mbio = Vws * PLMAS / 1000

                'Proportions of chemical in the water and sediment at equilibrium
                fw1 = Vws / (Msed * kd + Mbio * Kbs + Mdoc * Kws + Vws)

                'Proportions of chemical in the benthic region and sediment at equilibrium
                fw2 = Vbw / (Mbsed * kb + Mbbio * Kbs + Mbdoc * Kss + Vbw)

                mWater += vMassIn(iStep)
                Cw1 = fw1 / Vws * mWater
                Cw2 = fw2 / Vbw * mBenthic

                Cw1Over = 0
                Cw2Over = 0
                If blnSOLlimit Then
                    If Cw1 > SOLppk Then
                        'correct if the concentration is larger than apparent solubility, assume suspended solids are also at the max. level
                        Cw1Over = (Cw1 - SOLppk) / fw1 * Vws / Msed
                        Cw1 = SOLppk
                    End If

                    If Cw2 > SOLppk Then
                        Cw2Over = (Cw2 - SOLppk) / fw2 * Vbw / Mbsed
                        Cw2 = SOLppk
                    End If
                End If

                vTemp = 2 ^ ((TempAvg - 25) / 10)
                kb1 = kb10 * vTemp
                kb2 = kb20 * vTemp

                'Volatilization rate
                kv = WaterVol(vWind, TempK, FrmMain.MWT, HENRY, 0, 0) * Awater / Vws

                'Photolysis
                kc = 0.141 + 101 * CHL + 6.25 * (DOC1 / 1000) + 0.34 * cssAvg
                ' kc here uses cssAvg, so attenuation follows the step-average sediment.
                fDepth = (1 - Math.Exp(-DFAC * kc * depth)) / DFAC / kc / depth
                fCloud = 1 - 0.056 * vDVF5
                ka = ka0 * fDepth * fCloud

                If burialflag = 0 Then
                    kBurial = 0
                Else
                    kBurial = Msettled / Ts * kb / (Vbw / fw2)
                End If

                kLoss1 = Qout / Vws + (ka + kh0 + kv) * fw1 * fFlow + kb1 * fFlow
                kLoss2 = fw2 * kh0 + kb2 + kBurial
                Omega = D_over_dx / benthic_depth
                Theta = Vbw / fw2 / (Vws / fw1)
                coefA = -kLoss1 - Omega * Theta
                coefB = Omega * Theta
                coefC = Omega
                coefD = -kLoss2 - Omega
                coefA -= Msettled / Ts * kd * (fw1 / Vws)
                coefC += Msettled / Ts * kd * (fw2 / Vbw)

                vTemp = Math.Sqrt((coefA + coefD) ^ 2 - 4 * (coefD * coefA - coefB * coefC))
                root1 = (coefA + coefD + vTemp) / 2
                root2 = (coefA + coefD - vTemp) / 2
                F1 = (root1 - coefA) / coefB
                F2 = (root2 - coefA) / coefB
                vTemp = coefB / (root2 - root1)
                X1 = vTemp * (F2 * Cw1 - Cw2)
                Y1 = -vTemp * (F1 * Cw1 - Cw2)

                Cw1End = X1 * Math.Exp(root1 * Ts) + Y1 * Math.Exp(root2 * Ts)
                Cw2End = X1 * Math.Exp(root1 * Ts) * F1 + Y1 * Math.Exp(root2 * Ts) * F2
                Cw1Avg = X1 / (root1 * Ts) * (Math.Exp(root1 * Ts) - 1)
                Cw1Avg = Cw1Avg + Y1 / (root2 * Ts) * (Math.Exp(root2 * Ts) - 1)
                Cw2Avg = X1 / (root1 * Ts) * (Math.Exp(root1 * Ts) - 1) * F1
                Cw2Avg = Cw2Avg + Y1 / (root2 * Ts) * (Math.Exp(root2 * Ts) - 1) * F2

                mWater = Cw1End / fw1 * Vws
                mBenthic = Cw2End / fw2 * Vbw

                sumOut += Qout * Ts
                sumDepth += depth
                ' Sediment carried out uses the end-of-step css, while the excess-pool terms below
                ' use cssAvg.
                sumSedOut += css * (Qout * Ts)
                vTemp = Cw1Avg * (Qout * Ts)
                sumRFLX += vTemp
                sumEFLX += vTemp * (1 / fw1 - 1)
                sumCw1 += Cw1Avg
                sumCw2 += Cw2Avg
                If iStep = 1 Then vPeak = Cw1

                If Cw1Over > 0 Or Cw2Over > 0 Then
                    ' Decay of the excess pool uses the average suspended concentration for the
                    ' outflow term.
                    coefA = -(cssAvg * Qout + kb1 * Msed + Msettled / Ts) / Msed
                    coefC = Msettled / Ts / Mbsed
                    coefD = -(kb2 * Mbsed + Msettled / Ts) / Mbsed
                    dCw1 = Cw1Over * Math.Exp(coefA * Ts)
                    vTemp = coefC * Cw1Over / (coefA - coefD)
                    dCw2 = vTemp * Math.Exp(coefA * Ts) + (Cw2Over - vTemp) * Math.Exp(coefD * Ts)
                    fOverAvg = Cw1Over * (Math.Exp(coefA * Ts) - 1) / (coefA * Ts)
                    mWater += dCw1 * Msed
                    mBenthic += dCw2 * Mbsed
                    sumEFLX += cssAvg * (Qout * Ts) * fOverAvg
                End If

                If strSimMode = "EVENT" Then
                    vTemp = Qout * Ts
                    strContent = CStr(vTemp)
                    strContent = strContent & "," & CStr(css * vTemp)
                    strContent = strContent & "," & CStr(Cw1Avg / fw1 * vTemp)
                    strContent = strContent & "," & CStr(Msettled)
                    strContent &= ",NA"
                    strContent = strContent & "," & CStr(mWater)
                    strContent = strContent & "," & CStr(mBenthic)
                    strContent = strContent & "," & CStr(css * 1000)
                    strContents(iStep - 1) = strContent
                End If
            Next

            Select Case strSimMode
                Case "PWC"
                    strContent = CStr(vDate.Year)
                    strContent = strContent & FDstr(vDate.Month, 3, True, " ") & FDstr(vDate.Day, 3, True, " ") & "    "
                    strContent &= FS(sumOut / Afield * 100, 14, 4, 3, True)
                    strContent &= FS(sumSedOut / 1000, 14, 4, 3, True)
                    strContent &= FS(sumRFLX / (10 * Afield), 14, 4, 3, True)
                    strContent &= FS(sumEFLX / (10 * Afield), 14, 4, 3, True)
                    strContent &= "   0.0000E+000   0.0000E+000"
                    strContents(iDay + 2) = strContent
                Case "POND"
                    strContent = FF(sumDepth / nSteps, 7, 3, True, True) & "     ,"
                    strContent = strContent & FS(sumCw1 / nSteps, 12, 4, 3, True) & ","
                    strContent = strContent & FS(sumCw2 / nSteps, 12, 4, 3, True) & ","
                    strContent = strContent & FS(vPeak, 12, 4, 3, True) & ","
                    strContents(iDay + 4) = strContent
            End Select
            vDate = vDate.AddDays(1)
        Next

        writer = New StreamWriter(OutputFile, False)
        strContent = Join(strContents, vbCrLf)
        writer.Write(strContent)
        writer.Close()
    End Sub

    ''' <summary>
    ''' Runs Nhrs steps of 86400 / Ns seconds from the given starting water, benthic and sediment
    ''' masses, with fixed weather. It reads ZTS rows 1 to Nhrs directly and writes each step's line
    ''' as soon as it is computed. There is no solubility cap and no spill level.
    ''' </summary>
    Private Sub VVWM_Ralsalix7_subdaily(ByVal Ns As Integer, ByVal Nhrs As Integer, ByVal OutputFile As String, ByVal kset As Single, _
                                   ByVal M10_0 As Single, ByVal M20_0 As Single, ByVal msed0 As Single)
        ' Ns 24 gives 3600 s per step.
        Dim Nhr As Integer = 86400 / Ns
        Dim iStep As Integer
        Dim Vws, Cw1End, fw1, Cw1, Cw1Avg, mWater, Msed, Mdoc, Mbio, Kws As Single
        Dim kd As Single = KOC / 1000 * FROC1
        Dim Kbs, vTemp, css, Vbw, Cw2End, fw2, Cw2, Cw2Avg, mBenthic, Mbsed, Mbdoc, Mbbio, Kss As Single
        Dim kb As Single = KOC / 1000 * FROC2
        Dim Msettled, fSettle, vPrcp, vEvap, vWind, TempK, TempAvg, vDVF5, vRunoff As Single
        Dim depth As Single = depth_0

        vTemp = benthic_depth * Awater
        Vbw = vTemp * porosity
        Mbsed = vTemp * bulk_density * 1000
        Mbdoc = vTemp * DOC2 / 1000
        Mbbio = Awater * BNMAS / 1000

        Kws = 0.2114 * KOC / 1000
        Kss = KOC / 1000
        Kbs = 0.436 * (KOC / 0.35) ^ 0.907 / 1000

        Dim Qout As Single
        Dim ka0 As Single = 0.693 / FrmMain.AQPHOT / 86400 'aqueous photolysis
        Dim kc, fDepth, fCloud, ka As Single
        Dim kh0 As Single = 0.693 / FrmMain.HYDRO / 86400 'hydrolysis
        Dim kv As Single
        Dim kb10 As Single = 0.693 / FrmMain.AERO_W / 86400 'aerobic
        Dim kb20 As Single = 0.693 / FrmMain.ANAER_W / 86400 'anaerobic
        Dim kb1, kb2, kBurial, vResid, fFlow, vRFLX, vEFLX, vESLS, kLoss1, kLoss2, Omega, Theta As Single
        Dim coefA, coefB, coefC, coefD, F1, F2, root1, root2, X1, Y1 As Single

        Dim strContent As String
        Dim writer As StreamWriter = New StreamWriter(OutputFile, False)

        ' Starting masses come from the arguments instead of ZTS row 0.
        mWater = M10_0
        mBenthic = M20_0
        Msed = msed0

        For iStep = 1 To Nhrs
            ' Inputs are taken whole per step, with no spreading over hours.
            vRunoff = ZTS(iStep, 1)
            vESLS = ZTS(iStep, 2)
            vRFLX = ZTS(iStep, 3)
            vEFLX = ZTS(iStep, 4)

            ' Fixed conditions: no rain or evaporation, 298.15 K, wind 2 and no photolysis
            ' reduction.
            vPrcp = 0
            vEvap = 0
            TempK = 298.15
            vWind = 2
            vDVF5 = 0
            TempAvg = 25

            depth += vRunoff + vPrcp - vEvap
            ' ZTS column 0 is an outflow volume per step, as in EVENT mode; depth falls by volume
            ' / Awater and is floored at depth_min.
            Qout = ZTS(iStep, 0) / Nhr
            depth -= Qout * Nhr / Awater
            If depth < 0 Then depth = depth_min

            Vws = depth * Awater
            vResid = 2 * Nhr * Vws / (Vws + Qout * Nhr)
            fFlow = Math.Min(1.0F, vResid / Nhr)

            Msed += vESLS
            ' kset is split over Ns steps, so it acts as a daily rate.
            fSettle = 1 - Math.Exp(-kset / Ns)
            Msettled = (Msed - SUSED / 1000 * Vws) * fSettle * fFlow
            If Msettled < 0 Then Msettled = 0
            css = (Msed - Msettled) / (Vws + Qout * Nhr)
            Msed = css * Vws

            Mdoc = Vws * DOC1 / 1000
            Mbio = Vws * PLMAS / 1000

            'Proportions of chemical in the water and sediment at equilibrium
            fw1 = Vws / (Msed * kd + Mbio * Kbs + Mdoc * Kws + Vws)

            'Proportions of chemical in the benthic region and sediment at equilibrium
            fw2 = Vbw / (Mbsed * kb + Mbbio * Kbs + Mbdoc * Kss + Vbw)

            mWater += vRFLX + vEFLX
            Cw1 = fw1 / Vws * mWater
            Cw2 = fw2 / Vbw * mBenthic

            vTemp = 2 ^ ((TempAvg - 25) / 10)
            kb1 = kb10 * vTemp
            kb2 = kb20 * vTemp

            'Volatilization rate
            kv = WaterVol(vWind, TempK, FrmMain.MWT, HENRY, 0, 0) * Awater / Vws

            'Photolysis
            kc = 0.141 + 101 * CHL + 6.25 * (DOC1 / 1000) + 0.34 * css
            fDepth = (1 - Math.Exp(-DFAC * kc * depth)) / DFAC / kc / depth
            fCloud = 1 - 0.056 * vDVF5
            ka = ka0 * fDepth * fCloud

            If burialflag = 0 Then
                kBurial = 0
            Else
                kBurial = Msettled / Nhr * kb / (Vbw / fw2)
            End If

            kLoss1 = Qout / Vws + (ka + kh0 + kv) * fw1 * fFlow + kb1 * fFlow
            kLoss2 = fw2 * kh0 + kb2 + kBurial
            Omega = D_over_dx / benthic_depth
            Theta = Vbw / fw2 / (Vws / fw1)
            ' coefB is computed first because coefA is built from it.
            coefB = Omega * Theta
            coefA = -kLoss1 - coefB
            coefA -= Msettled / Nhr * kd * (fw1 / Vws)
            coefC = Omega
            coefC += Msettled / Nhr * kd * (fw2 / Vbw)
            coefD = -kLoss2 - Omega

            vTemp = Math.Sqrt((coefA + coefD) ^ 2 - 4 * (coefD * coefA - coefB * coefC))
            root1 = (coefA + coefD + vTemp) / 2
            root2 = (coefA + coefD - vTemp) / 2
            F1 = (root1 - coefA) / coefB
            F2 = (root2 - coefA) / coefB
            vTemp = coefB / (root2 - root1)
            X1 = vTemp * (F2 * Cw1 - Cw2)
            Y1 = -vTemp * (F1 * Cw1 - Cw2)

            Cw1End = X1 * Math.Exp(root1 * Nhr) + Y1 * Math.Exp(root2 * Nhr)
            Cw2End = X1 * Math.Exp(root1 * Nhr) * F1 + Y1 * Math.Exp(root2 * Nhr) * F2
            Cw1Avg = X1 / (root1 * Nhr) * (Math.Exp(root1 * Nhr) - 1)
            Cw1Avg = Cw1Avg + Y1 / (root2 * Nhr) * (Math.Exp(root2 * Nhr) - 1)
            Cw2Avg = X1 / (root1 * Nhr) * (Math.Exp(root1 * Nhr) - 1) * F1
            Cw2Avg = Cw2Avg + Y1 / (root2 * Nhr) * (Math.Exp(root2 * Nhr) - 1) * F2

            ' Outflow volume for this step, used for the first three output fields.
            vTemp = Qout * Nhr
            strContent = CStr(vTemp)
            strContent = strContent & "," & CStr(css * vTemp)
            strContent = strContent & "," & CStr(Cw1Avg / fw1 * vTemp)
            strContent = strContent & "," & CStr(Msettled)
            ' Fifth field: the step-average rate of change of Cw1 times the step length, computed
            ' from this step's coefficients.
            strContent = strContent & "," & CStr((coefA * Cw1Avg + coefB * Cw2Avg) * Nhr)

            ' Masses are updated after the first five fields and before the last three, so the
            ' line reports end-of-step water and benthic masses.
            mWater = Cw1End / fw1 * Vws
            mBenthic = Cw2End / fw2 * Vbw

            strContent = strContent & "," & CStr(mWater)
            strContent = strContent & "," & CStr(mBenthic)
            strContent = strContent & "," & CStr(css * 1000)
            ' Each step is written at once to the file opened with overwrite at the start; it is
            ' closed after the last step.
            writer.WriteLine(strContent)
        Next
        writer.Close()
    End Sub

    Private Sub ReadZTS_hourly(ByVal InputFile As String, ByVal nhr As Integer)
        Dim fs As New StreamReader(InputFile)
        Dim Contents As String
        Contents = fs.ReadToEnd()
        fs.Close()

        Dim sLine() As String
        sLine = Split(Contents, vbCrLf)

        Dim nLine As Integer
        Dim Row() As String

        For nLine = 1 To nhr
            Contents = sLine(nLine)
            ' Empty fields are removed, so a blank field shifts the later fields left.
            Row = Contents.Split(",", 5, StringSplitOptions.RemoveEmptyEntries)

            ' Inflow volume divided by the current Awater gives a depth, so Awater must be set
            ' before this call.
            ZTS(nLine, 1) = CSng(Row(0)) / Awater
            ZTS(nLine, 2) = CSng(Row(1))
            ZTS(nLine, 3) = CSng(Row(2))
            ' ZTS column 4 is never filled here and stays at the zero from ReDim.
            ZTS(nLine, 0) = CSng(Row(4))
        Next
    End Sub

    ''' <summary>
    ''' Reads a daily .ZTS file into ZTS columns 1 to 4, starting at day 1. Runoff becomes a depth
    ''' on the water body, sediment is scaled by 1000, and both chemical columns are scaled by 10 *
    ''' Afield.
    ''' </summary>
    Private Sub ReadZTS(ByVal InputFile As String)
        Dim fs As New StreamReader(InputFile)
        Dim Contents As String

        ' Skips the three header lines, the same count that the flux output writes.
        fs.ReadLine()
        fs.ReadLine()
        fs.ReadLine()

        Dim iDay As Integer
        Dim Row() As String

        ' One row per data line; a file with more than DAYS data lines would index past the array.
        iDay = 1

        Do While fs.EndOfStream = False
            Contents = fs.ReadLine()
            ' Splitting on spaces with empty entries removed makes any run of spaces a single
            ' separator; fields 0 to 2 are the date and are not read.
            Row = Contents.Split(" ", 8, StringSplitOptions.RemoveEmptyEntries)
            ' Runoff divided by 100, then scaled by field area over water area, becomes a depth
            ' increment on the water body.
            ZTS(iDay, 1) = CSng(Row(3)) / 100 * Afield / Awater
            ZTS(iDay, 2) = CSng(Row(4)) * 1000  'kg --> g
            ' Both chemical columns use the same 10 * Afield scaling, which the output divides
            ' back out.
            ZTS(iDay, 3) = CSng(Row(5)) * 10 * Afield
            ZTS(iDay, 4) = CSng(Row(6)) * 10 * Afield

            iDay += 1
        Loop

        fs.Close()
    End Sub

    ''' <summary>
    ''' Copies fields 1 to 4 and field 9 of each line into DVF columns 1 to 5, starting at day 1,
    ''' then fills column 6 with a trailing 30-day mean of column 3.
    ''' </summary>
    Private Sub ReadDVF(ByVal InputFile As String)
        Dim fs As New StreamReader(InputFile)

        Dim Contents As String

        Dim iDay As Integer
        Dim Row() As String

        ' The Finally closes the reader even if a line fails to parse.
        Try
        iDay = 1
        Do While fs.EndOfStream = False
            Contents = fs.ReadLine()
            ' Field 0 is skipped; lines need at least 10 whitespace-separated fields for Row(9).
            Row = Contents.Split(" ", 11, StringSplitOptions.RemoveEmptyEntries)

            DVF(iDay, 1) = CSng(Row(1))
            DVF(iDay, 2) = CSng(Row(2))
            DVF(iDay, 3) = CSng(Row(3))
            DVF(iDay, 4) = CSng(Row(4))
            DVF(iDay, 5) = CSng(Row(9))

            iDay += 1
        Loop
        Finally
            fs.Close()
        End Try

        'Calculate average temperature for the past 30 days
        Dim iFirstDay As Integer
        Dim iDay2 As Integer
        Dim vTW As Single

        ' Only column 3 is read and only column 6 is written, so the loop direction does not
        ' change results.
        For iDay = DAYS To 1 Step -1
            ' Early days use a shorter window: day 10 averages days 1 to 10, and day 100 averages
            ' days 71 to 100.
            iFirstDay = iDay - 30 + 1
            If iFirstDay < 1 Then iFirstDay = 1

            vTW = 0
            For iDay2 = iFirstDay To iDay
                vTW += DVF(iDay2, 3)
            Next
            ' The divisor is the actual window length, never zero because iFirstDay ≤ iDay.
            vTW /= (iDay - iFirstDay + 1)
            DVF(iDay, 6) = vTW
        Next
    End Sub

    ''' <summary>
    ''' Two-resistance transfer velocity: a liquid-side coefficient from wind and temperature and a
    ''' gas-side coefficient from wind, joined in series with Henry's constant. Callers multiply the
    ''' result by Awater / Vws, dividing by depth, to get a first-order rate.
    ''' </summary>
    Private Function WaterVol(ByVal u10 As Single, ByVal TEMP As Single, ByVal MW As Single, _
                              Optional ByVal H As Single = 0, Optional ByVal VP As Single = 0, Optional ByVal S As Single = 0) As Single
        Const R As Double = 8.31 'Pa-m3/mol-K

        Dim kvw As Double, kow As Double

        ' The liquid-side coefficient grows with the square root of wind below 5.5 and with its
        ' square above, scaled by 1.024 per degree from 20 C. Example: wind 4 at 20 C gives
        ' 4.19E-06 * 2 = 8.38E-06.
        If u10 < 5.5 Then
            kvw = 0.00000419 * Math.Sqrt(u10) * 1.024 ^ (TEMP - 273.15 - 20)
        Else
            kvw = 0.00000032 * u10 ^ 2 * 1.024 ^ (TEMP - 273.15 - 20)
        End If

        ' Scaled by the square root of 32 / MW: MW 128 halves it.
        kvw = kvw * Math.Sqrt(32 / MW)

        ' The gas-side coefficient uses half the wind speed, scaled by the square root of 18 / MW.
        kow = u10 / 2
        kow = (0.00005 + 0.0032 * kow) * Math.Sqrt(18 / MW)

        'Calculate Henry's Law constant
        If H = 0 AndAlso S <> 0 Then
            ' Only when H is zero and S is nonzero is H derived from VP and S; callers here pass 0
            ' for both, so H is used as given.
            H = VP / 133.3 / 760 / (S / MW)
            H *= 101325
        End If

        ' Resistances in series, with H / (R * TEMP) as the dimensionless air-water ratio. With H
        ' = 0, Double division gives 1/0 = Infinity and the result 0, so nothing volatilizes.
        WaterVol = 1 / (1 / (kow * H / R / TEMP) + 1 / kvw)
    End Function

End Class
