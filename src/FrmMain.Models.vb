Imports System.IO
Imports VB = Microsoft.VisualBasic

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Model runs"
    ''' <summary>
    ''' One chemical (iDeg 0 the parent alone, otherwise the parent with degradate iDeg): writes
    ''' the PRZM input and runs PRZM on the use pattern's scenario, with blnVFS runs the filter
    ''' strip on PRZM's output, then runs VVWM and reads its daily concentrations into CONC.
    ''' </summary>
    Private Sub PL6Eval2(ByVal CONC(,,) As Double, ByVal iDeg As Integer, ByVal AppData(,) As Single, ByVal strCON_FILE As String, ByVal blnVFS As Boolean)
        Dim UseRateAdj As Single = NapFactor()
        PRZM_Run(strCropScenario, PRZMMetFile, UseRateAdj, AppData, iDeg, blnVFS)
        If blnVFS Then VFS_Main()
        VVWM_Run(strCropScenario, PRZMMetFile, UseRateAdj, AppData, iDeg, strCON_FILE)
        VVWM_ReadResults(CONC, iDeg, strCON_FILE)
    End Sub

    ''' <summary>
    ''' The same run with every application moved by iShift days, for the application window.
    ''' </summary>
    Private Sub PL6Eval2_AppWindow(ByVal CONC(,,) As Double, ByVal iDeg As Integer, ByVal AppData(,) As Single, ByVal filePRZM As String, ByVal iShift As Integer, ByVal NapFact As Single)
        Dim AppShift(,) As Single = CType(AppData.Clone(), Single(,))
        Dim mDate As Date
        For i As Integer = 1 To AppData.GetUpperBound(0)
            mDate = New Date(1961, CInt(AppData(i, 2)), CInt(AppData(i, 1))).AddDays(iShift)
            AppShift(i, 1) = mDate.Day
            AppShift(i, 2) = mDate.Month
            AppShift(i, 10) = mDate.DayOfYear
        Next
        PRZM_Run(strCropScenario, PRZMMetFile, NapFact, AppShift, iDeg)
        VVWM_Run(strCropScenario, PRZMMetFile, NapFact, AppShift, iDeg, filePRZM)
        VVWM_ReadResults(CONC, iDeg, filePRZM)
    End Sub

    ''' <summary>
    ''' One site of the spatial run: its applications, treated fractions (Fraction(1 to 4) as
    ''' f1t to f4t), weather file and scenario; results go to the strOutFile files and CONC.
    ''' </summary>
    Public Sub PL6Eval2_Spatial(ByVal CONC(,,) As Double, ByVal iDeg As Integer, ByVal AppData(,) As Single, ByVal Fraction() As Single,
                                ByVal totApps1 As Integer, ByVal UseApps1 As Integer, ByVal strMetFile As String, ByVal strScenario As String,
                                ByVal strOutFile As String, ByVal USEPATTERN1 As Integer)
        totApps = totApps1
        UseApps = UseApps1
        UsePattern = USEPATTERN1
        f1t = Fraction(1)
        f2t = Fraction(2)
        f3t = Fraction(3)
        f4t = Fraction(4)
        ftIMPby = 0
        UseInterval_YEAR = 1
        PRZM_Run(strScenario, strMetFile, 1, AppData, iDeg)
        VVWM_Run(strScenario, strMetFile, 1, AppData, iDeg, strOutFile)
        VVWM_ReadResults(CONC, iDeg, strOutFile)
    End Sub

    ''' <summary>VVWM's daily parent (and degradate iDeg) concentrations, µg/L, into CONC.</summary>
    Private Sub VVWM_ReadResults(ByVal CONC(,,) As Double, ByVal iDeg As Integer, ByVal resVVWM As String)
        Dim sVal(,) As Double = SysFun.ReadVVWMResults(resVVWM & "_Pday.txt", "parent", DAYS)
        Dim i As Integer
        For i = 1 To DAYS
            CONC(0, i, 0) = sVal(i, 0)
            CONC(0, i, 1) = sVal(i, 1)
        Next
        If iDeg > 0 Then
            sVal = SysFun.ReadVVWMResults(resVVWM & "_Dday.txt", "degradate", DAYS)
            For i = 1 To DAYS
                CONC(iDeg, i, 0) = sVal(i, 0)
                CONC(iDeg, i, 1) = sVal(i, 1)
            Next
        End If
    End Sub

    ''' <summary>The newer VVWM (PWC 2.00) reads the same transfer layout as VVWM 1.02.</summary>
    Private Sub WriteVVWMTransfer1032(ByVal strScenario As String, ByVal PRZMMetFileTemp As String, ByVal UseRateAdj As Single, ByVal AppData(,) As Single, ByVal iDeg As Integer, ByVal resVVWM As String)
        WriteVVWMTransfer102(strScenario, PRZMMetFileTemp, UseRateAdj, AppData, iDeg, resVVWM)
    End Sub

    ''' <summary>The daily concentration (ppb) that a down-the-drain product gives the water body.</summary>
    Private Function FRalsalix(ByVal ConcPPB As Single) As String
        Return ConcPPB.ToString("G4")
    End Function
#End Region

#Region "PRZM record C2"
    ''' <summary>
    ''' One line per application and simulated year (every UseInterval_YEAR years from
    ''' START_YEAR, totApps lines): dd, mm, year (nYearDigits digits), CAM, depth, rate × UseRateAdj,
    ''' efficiency, T-band. The impervious scenario has two more zones: the pervious surfaces
    ''' (f1t + f3t) take the main rate, the impervious ones (f2t + f4t) zone 1 and the impervious
    ''' surface not connected to the gutter (ftIMPby) zone 2.
    ''' </summary>
    Private Sub WritePRZMINP_C2(ByVal AppData(,) As Single, ByVal sw As StreamWriter, ByVal strScenario As String, ByVal UseRateAdj As Single, ByVal nYearDigits As Integer)
        For iYear As Integer = 0 To CInt(Math.Floor(YEARS / UseInterval_YEAR)) - 1
            For i As Integer = 1 To UseApps
                WritePRZMINP_C2Line(sw, AppDate(AppData, i, iYear), AppData, i, strScenario, UseRateAdj, nYearDigits)
            Next
        Next
    End Sub

    ''' <summary>
    ''' As WritePRZMINP_C2, but each application moves to the first day on which no rain falls
    ''' in the intolerable window (TxtRainWindow days from that day on), looking ahead at most
    ''' UseInterval days (30 for a single application); with no such day the label date stays.
    ''' </summary>
    Private Sub WritePRZMINP_C2_4RainLimit(ByVal AppData(,) As Single, ByVal sw As StreamWriter, ByVal strScenario As String, ByVal UseRateAdj As Single, ByVal nYearDigits As Integer)
        Dim RainWindow As Integer = CInt(TxtRainWindow.Text)
        Dim MaxDelay As Integer = If(UseInterval > 0, UseInterval, 30)
        Dim Rain() As Single = MetRain()
        Dim Day0 As New Date(1961, 1, 1)
        For iYear As Integer = 0 To CInt(Math.Floor(YEARS / UseInterval_YEAR)) - 1
            For i As Integer = 1 To UseApps
                Dim mDate As Date = AppDate(AppData, i, iYear)
                For iDelay As Integer = 0 To MaxDelay
                    Dim iDay As Integer = CInt((mDate.AddDays(iDelay) - Day0).TotalDays)
                    Dim blnDry As Boolean = True
                    For j As Integer = iDay + 1 To Math.Min(iDay + RainWindow, Rain.Length - 1)
                        If Rain(j) > 0 Then blnDry = False
                    Next
                    If blnDry Then
                        mDate = mDate.AddDays(iDelay)
                        Exit For
                    End If
                Next
                WritePRZMINP_C2Line(sw, mDate, AppData, i, strScenario, UseRateAdj, nYearDigits)
            Next
        Next
    End Sub

    ''' <summary>The daily rain (cm) of the weather file, the first day at index 1.</summary>
    Private Function MetRain() As Single()
        Dim Rain As New List(Of Single) From {0}
        For Each strLine As String In File.ReadAllLines(BINPath & PRZMMetFile)
            If strLine.Trim <> "" Then Rain.Add(CSng(strLine.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)(1)))
        Next
        Return Rain.ToArray()
    End Function

    Private Function AppDate(ByVal AppData(,) As Single, ByVal i As Integer, ByVal iYear As Integer) As Date
        Return New Date(START_YEAR + iYear * UseInterval_YEAR, CInt(AppData(i, 2)), CInt(AppData(i, 1)))
    End Function

    Private Sub WritePRZMINP_C2Line(ByVal sw As StreamWriter, ByVal mDate As Date, ByVal AppData(,) As Single, ByVal i As Integer,
                                    ByVal strScenario As String, ByVal UseRateAdj As Single, ByVal nYearDigits As Integer)
        Dim Rate As Single = AppData(i, 6) * UseRateAdj
        Dim strYear As String = mDate.Year.ToString
        Dim strLine As String = mDate.Day & "," & mDate.Month & "," & strYear.Substring(strYear.Length - nYearDigits) & ", "
        If strScenario = "CAImperviousRLF.scn" Then
            strLine &= AppData(i, 4) & "," & AppData(i, 5) & "," & Rate * (f1t + f3t) & "," & AppData(i, 7) & "," & AppData(i, 8) & ", "
            strLine &= AppData(i, 4) & "," & AppData(i, 5) & "," & Rate * (f2t + f4t) & "," & AppData(i, 7) & ",0, "
            strLine &= AppData(i, 4) & "," & AppData(i, 5) & "," & Rate * ftIMPby & "," & AppData(i, 7) & ",0"
        Else
            strLine &= AppData(i, 4) & "," & AppData(i, 5) & "," & Rate & "," & AppData(i, 7) & "," & AppData(i, 8)
        End If
        sw.WriteLine(strLine)
    End Sub
#End Region

#Region "Buttons"
    ''' <summary>
    ''' The weather adjustment for runoff restriction: the scenario's weather file with the rain
    ''' of the TxtRainWindow days from each application set to 0, written as the file name & "RR".
    ''' </summary>
    Private Sub METadj2()
        If UsePattern < 50 Or Not IsNumeric(TxtRainWindow.Text) Then
            MsgBox("Select a use pattern with a modeling scenario, and specify the window for rainfall/runoff events (day).")
            Exit Sub
        End If
        If PREM_Input_Stage2() = -1 Then Exit Sub
        SysFun.Metadj_RunoffRestriction(BINPath, PRZMMetFile, ConstructAppData2(), CInt(TxtRainWindow.Text))
        MsgBox("The adjusted weather file has been written:" & vbCr & BINPath & PRZMMetFile & "RR")
    End Sub

    ''' <summary>
    ''' Runs the models for the current inputs and writes the daily and summary EECs
    ''' (EEC_daily.txt, EEC_summary.txt, RQ_daily.txt), without the recommendation and report.
    ''' </summary>
    Private Sub RunModelsOnly()
        SetModelNames()

        Call PREM_Ini(False, True)
        If PREM_ErrorHandle() = -1 Then Exit Sub
        If UsePattern = 1 Then
            MsgBox("No modeling is needed for LOW-RISK use patterns.")
            Exit Sub
        End If
        If PREM_Input_Stage1() = -1 Then Exit Sub

        btnRun.Enabled = False
        PREM_Stage2()
        btnRun.Enabled = True
        If blnError Then
            blnError = False
        Else
            MsgBox("The model runs are completed. Daily EECs are in " & APPPath & "EEC_daily.txt.")
        End If
    End Sub

    ''' <summary>The models of the chosen PWC version.</summary>
    Private Sub SetModelNames()
        If ObnPWC152.Checked Then
            exePRZM = "PRZM502.exe"
            exeVVWM = "VVWM102.exe"
        Else
            exePRZM = "PRZM508.exe"
            exeVVWM = "VVWM1032.exe"
        End If
        exePFAM = "pfamfortran2.exe"
        exePFAMpost = "pfampp1.exe"
    End Sub

#End Region

#Region "PFAM (rice)"
    ''' <summary>
    ''' Rice (use pattern 40): checks the applications against the flood calendar of the [Rice]
    ''' tab, runs PFAM for the parent (and each degradate) and passes the daily concentrations,
    ''' canal (0) and paddy (1), to PTI. Returns -1 when the user stops or the dates do not fit.
    ''' </summary>
    Private Function PFAMMain() As Integer
        Dim ss As String
        If UseApps > 1 Then
            ss = "Due to required water holding, multiple applications for rice pesticides have different definition than other use patterns. It's defined as allowed number of applications per held water. "
            ss &= "Please confirm that multiple applications are allowed within each water-holding period."
            If MsgBox(ss, vbQuestion + vbYesNo) = MsgBoxResult.No Then Return -1
        End If
        Dim UseHolding As Integer = CInt(Val(txtHolding.Text))
        Dim dFlood As New Date(1961, CInt(txtMMflood.Text), CInt(txtDDflood.Text))
        Dim dDrain As New Date(1961, CInt(txtMMdrain.Text), CInt(txtDDdrain.Text))
        Dim dSeed As New Date(1961, CInt(txtMMseed.Text), CInt(txtDDseed.Text))
        Dim dFirst As New Date(1961, MM1stAPP, DD1stAPP)
        If dFirst < dFlood Then
            ss = "Pre-flood application(s):" & vbCr & vbCr & "One or more applications are proposed before the field flooding scheduled on " & dFlood.Month & "/" & dFlood.Day & "." & vbCr & vbCr & "Please confirm."
            If MsgBox(ss, vbYesNo + vbQuestion) = MsgBoxResult.No Then Return -1
        End If
        Dim dLast As Date = dFirst.AddDays((UseApps - 1) * UseInterval)
        If (dDrain - dLast).TotalDays < UseHolding Then
            ss = "Late application(s):" & vbCr & vbCr
            ss &= "Pesticide application or water-holding period is scheduled after the final drain scheduled on " & dDrain.Month & "/" & dDrain.Day & "." & vbCr & vbCr
            ss &= "Please check [1] water-holding period, [2] pre-harvest interval, and [3] date of application."
            MsgBox(ss, vbExclamation + vbOKOnly)
            Return -1
        End If
        Dim RelDayEndHold As Integer = CInt((dLast.AddDays(UseHolding) - dFlood).TotalDays)
        If RelDayEndHold < UseHolding Then RelDayEndHold = UseHolding
        Dim RelDayFinalDrain As Integer = CInt((dDrain - dFlood).TotalDays)

        Dim CONC(nDeg, DAYS, 1) As Double
        If nDeg > 0 Then
            For iDeg As Integer = 1 To nDeg
                If PFAMEval2(CONC, iDeg, dFlood, dSeed, RelDayEndHold, RelDayFinalDrain) = -1 Then Return -1
            Next
        Else
            If PFAMEval2(CONC, 0, dFlood, dSeed, RelDayEndHold, RelDayFinalDrain) = -1 Then Return -1
        End If
        PTI(CONC)
        Return 1
    End Function

    ''' <summary>Writes BINPath\PFAMinput.txt for one chemical, runs PFAM and its post-processor, reads the day file.</summary>
    Private Function PFAMEval2(ByVal CONC(,,) As Double, ByVal iDeg As Integer, ByVal dFlood As Date, ByVal dSeed As Date,
                               ByVal RelDayEndHold As Integer, ByVal RelDayFinalDrain As Integer) As Integer
        Dim Deg(nPROPinDB + nPROPaux) As Single
        If iDeg > 0 Then
            For j As Integer = 0 To Deg.GetUpperBound(0)
                Deg(j) = PROPD(iDeg, j)
            Next
        End If
        ' The permanent flood depth; the initial depth, when given, holds until the first release.
        Dim Depth2 As Single = CSng(txtRiceDepth2.Text)
        Dim Depth1 As Single = If(ChkRiceDepth1.Checked, CSng(txtRiceDepth1.Text), Depth2)
        Dim dMature As New Date(1961, CInt(txtMMmature.Text), CInt(txtDDmature.Text))
        Dim dHarvest As New Date(1961, CInt(txtMMharvest.Text), CInt(txtDDharvest.Text))
        Dim strOut As String = BINPath & "PFAM_" & CHEMNAME_P

        Dim w As New StreamWriter(BINPath & "PFAMinput.txt")
        w.WriteLine("***  PFAM input file written by " & strPREM)
        w.WriteLine() : w.WriteLine() : w.WriteLine()
        If nDeg > 0 Then w.WriteLine("2") Else w.WriteLine("1")
        For Each j As Integer In {colAERO_W, colANAER_W, colAERO, colAQPHOT, colHYDRO, colMWT, colVP, colSOL, colKOC}
            w.WriteLine(PROPD(0, j) & "," & Deg(j))
        Next
        w.WriteLine("20,20") : w.WriteLine("20,20") : w.WriteLine("20,20") : w.WriteLine("40,20")
        w.WriteLine(PROPD(0, colHEATHenry) & "," & PROPD(iDeg, colHEATHenry))
        w.WriteLine("20,20")
        For Each j As Integer In {colDKW, colDKD, colDKS, colDKP, colDKH}
            w.WriteLine(Deg(j))
        Next
        w.WriteLine()

        Dim s1 As String = Nothing, s2 As String = Nothing, s3 As String = Nothing, s4 As String = Nothing
        For i As Integer = 1 To UseApps
            s1 &= AppData(i, 1) & ","
            s2 &= AppData(i, 2) & ","
            s3 &= AppData(i, 6) & ","
            s4 &= "0,"
        Next
        w.WriteLine("=====Application data from the user=====")
        w.WriteLine("True,False")
        For k As Integer = 1 To 2
            w.WriteLine(UseApps)
            w.WriteLine(s1) : w.WriteLine(s2) : w.WriteLine(s3) : w.WriteLine(s4) : w.WriteLine(s4)
            w.WriteLine()
            If k = 1 Then w.WriteLine("=====Application data sent to PFAM=====")
        Next
        w.WriteLine() : w.WriteLine() : w.WriteLine() : w.WriteLine()

        w.WriteLine("=====Met and flood data=====")
        w.WriteLine("w23232.dvf")
        w.WriteLine("38.6") 'latitude
        Dim s6, s7 As String
        If RelDayEndHold < RelDayFinalDrain - 1 Then
            ' Flood, release at the end of holding, reflood the next day, final drain.
            w.WriteLine("4,4,4,4")
            s6 = "0," & RelDayEndHold & "," & RelDayEndHold + 1 & "," & RelDayFinalDrain & ","
            s7 = Depth1 & ",0," & Depth2 & ",0,"
        Else
            w.WriteLine("2,2,2,2")
            s6 = "0," & RelDayFinalDrain & ","
            s7 = Depth2 & ",0,"
        End If
        w.WriteLine(dFlood.Day)
        w.WriteLine(dFlood.Month)
        For k As Integer = 1 To 3
            w.WriteLine(s6) : w.WriteLine(s7)
        Next
        w.WriteLine(s6)
        w.WriteLine(If(s6.Split(","c).Length = 5, "0,0,0,0,", "0,0,"))
        w.WriteLine("True, Flood transition, true =  sharp, false = gradual")
        For k As Integer = 1 To 7 : w.WriteLine() : Next
        w.WriteLine("=====Crop data=====")
        w.WriteLine(dSeed.Day & "," & dSeed.Month)
        w.WriteLine(CInt((dMature - dSeed).TotalDays) & "," & CInt((dHarvest - dSeed).TotalDays) & ",1")
        w.WriteLine()
        w.WriteLine("=====Physical data=====")
        For Each strValue As String In {"1.0e-8", CStr(Depth2), "0.05", "0.50", "1.35", "0.04", "0.01", "30", "0.005", "5.0", "0", "0", "0", "2", "1.19"}
            w.WriteLine(strValue)
        Next
        w.WriteLine(AFIELD * 10000)
        w.WriteLine("0, Benthic Leakage")
        w.WriteLine("False")
        For Each strValue As String In {"Watershed Area", "Watershed Curve Number", "Receiving Waterbody Width", "Receiving Waterbody Depth", "Receiving Waterbody Length", "Receiving Waterbody Baseflow"}
            w.WriteLine(", " & strValue)
        Next
        w.WriteLine(strOut & "_raw.txt")
        w.WriteLine(strOut & "_day.txt")
        w.WriteLine(strOut & "_sum.txt")
        w.WriteLine(BINPath & "PFAM_CArice_waterbody_SummaryStats.txt")
        w.WriteLine(BINPath & "PFAM_CArice_waterbody_daily.txt")
        w.WriteLine(BINPath & "PFAM_CArice_waterbody_Benthic_SummaryStats.txt")
        w.WriteLine(BINPath & "PFAM_CArice_waterbody_Benthic_daily.txt")
        w.WriteLine(strOut & "_aux.txt")
        w.Close()

        For Each strFile As String In {"_raw.txt", "_day.txt", "_sum.txt", "_aux.txt"}
            MyDeleteFile2(strOut & strFile)
        Next
        My.Computer.FileSystem.CurrentDirectory = BINPath
        VB.Interaction.Shell(BINPath & exePFAM & " PFAMinput.txt", AppWinStyle.Hide, True)
        VB.Interaction.Shell(BINPath & exePFAMpost & " PFAMinput.txt", AppWinStyle.Hide, True)
        My.Computer.FileSystem.CurrentDirectory = APPPath

        If Not File.Exists(strOut & "_day.txt") OrElse New FileInfo(strOut & "_day.txt").Length = 0 Then
            MsgBox("PFAM simulation fails!")
            Return -1
        End If
        Dim lines() As String = File.ReadAllLines(strOut & "_day.txt")
        Dim TempArray() As String
        ' Nine header lines, then one line a day; only manual_release days carry concentrations:
        ' canal (5, degradate 10) and paddy (8, degradate 13).
        For i As Integer = 1 To DAYS
            TempArray = lines(i + 8).Split(New Char() {" "c}, 15, StringSplitOptions.RemoveEmptyEntries)
            CONC(0, i, 0) = 0
            CONC(0, i, 1) = 0
            If iDeg > 0 Then
                CONC(iDeg, i, 0) = 0
                CONC(iDeg, i, 1) = 0
            End If
            If TempArray(3) = "manual_release" Then
                If IsNumeric(TempArray(5)) Then CONC(0, i, 0) = CDbl(TempArray(5))
                If IsNumeric(TempArray(8)) Then CONC(0, i, 1) = CDbl(TempArray(8))
                If iDeg > 0 Then
                    If IsNumeric(TempArray(10)) Then CONC(iDeg, i, 0) = CDbl(TempArray(10))
                    If IsNumeric(TempArray(13)) Then CONC(iDeg, i, 1) = CDbl(TempArray(13))
                End If
            End If
        Next
        Return 1
    End Function
#End Region

#Region "Filter strip"
    ''' <summary>
    ''' The filter strip on BINPath\PRZM5.ZTS: VFSMOD from the user's folder gives each runoff day's
    ''' water and sediment reductions, kept per scenario and strip length; VFSPSTrun turns them into
    ''' the fluxes the water body gets.
    ''' </summary>
    Private Sub VFS_Main()
        Dim strCSV As String = BINPath & Path.GetFileNameWithoutExtension(strCropScenario) & "_" & txtVL.Text & ".vfsmod"
        If Not File.Exists(strCSV) Then
            pgbVFSMOD.Visible = True
            VFSHYDrun(strCSV)
            pgbVFSMOD.Visible = False
        End If
        VFSPSTrun(strCSV, BINPath & "PRZM5.ZTS")
    End Sub

    ''' <summary>
    ''' For each day with runoff, writes the VFSMOD inputs in strPathVFS\inputs, runs vfsm.exe there
    ''' and appends "day,Qin(m3),Ein(kg),dQ,dE" (dQ, dE in percent removed by the strip) to strCSV.
    ''' </summary>
    Private Sub VFSHYDrun(ByVal strCSV As String)
        Dim strInputs As String = Path.Combine(strPathVFS, "inputs")
        Dim FieldWidth As Single = CSng(Math.Sqrt(AFIELD * 10000))
        Dim BufferWidth As Single = CSng(txtVL.Text) / 3.28
        Dim SoilProps() As Single = VFSlib.AssignSoilProperty(SoilClass1, FC1, WP1, True)
        Dim Ksat As Single = SoilProps(2)
        Dim Psi As Single = SoilProps(3)
        Dim ponding As Single = 0.4
        Dim csoil As Single = 1 - BD1 / 2.65
        Dim NPART As Integer
        ' The class's largest share of sand, silt or clay gives the particle class, silt on a tie.
        Select Case SoilClass1
            Case 12
                NPART = 1
            Case 4, 5, 8, 9, 11
                NPART = 2
            Case 1, 2, 3, 6, 7, 10
                NPART = 5
            Case Else
                MsgBox("Unknown NPART!")
        End Select

        Dim TEMP() As Single = MetRain()

        File.WriteAllLines(Path.Combine(strInputs, "vfsm.ikw"), {"title", CStr(FieldWidth), BufferWidth & " " & Int(BufferWidth * 1.83) & " 0.5 0.5 350 3 1 1", "1", BufferWidth & " " & ponding & " " & SLP / 100, "1"})
        File.WriteAllLines(Path.Combine(strInputs, "vfsm.iwq"), {"0"})

        Dim PRZM5 As String() = Split(File.ReadAllText(BINPath & "PRZM5.ZTS"), vbCrLf)
        Dim RF_Q(DAYS), SEDYLD(DAYS), SM1(DAYS) As Double
        Dim datarange() As String
        SM1(0) = FC1
        For irec As Integer = 1 To DAYS
            datarange = PRZM5(irec + 2).Split(New Char() {" "c}, 11, StringSplitOptions.RemoveEmptyEntries)
            RF_Q(irec) = datarange(3)
            SEDYLD(irec) = datarange(4)
            SM1(irec) = If(datarange.Length > 9, CDbl(datarange(9)), FC1)
        Next

        Dim sw As New StreamWriter(strCSV, False)
        sw.WriteLine("day,Qin(m3),Ein(kg),dQ,dE")
        Dim Q, E1, RainDur, Runinten As Double
        Dim dummy, outinfo As String
        For irec As Integer = 1 To DAYS
            If irec Mod 300 = 0 Then pgbVFSMOD.Value = CInt(irec / DAYS * pgbVFSMOD.Maximum)
            If RF_Q(irec) * 10 <= 0.0001 Then Continue For
            Q = RF_Q(irec) * AFIELD * 100 + TEMP(irec) / 100 * FieldWidth * BufferWidth
            E1 = SEDYLD(irec) * 1000
            outinfo = irec & "," & Q & "," & E1 & ","
            ' Rain lasts half its depth in mm, in hours, from 1 to 24; 12 hours without rain.
            If TEMP(irec) = 0 Then
                RainDur = 12
            Else
                RainDur = Math.Min(Math.Max(Math.Round(TEMP(irec) * 10 / 2), 1), 24)
            End If
            dummy = SysFun.FS((TEMP(irec) / 100) / (3600 * RainDur), 8, 2, 2, True)
            File.WriteAllLines(Path.Combine(strInputs, "vfsm.irn"), {"2 " & dummy, "0 " & dummy, RainDur * 3600 & " " & dummy})
            ' A triangular hydrograph whose peak, at half the duration, is twice the mean rate.
            Runinten = RF_Q(irec) / 100 / (3600 * RainDur) * AFIELD * 10000
            dummy = SysFun.FS(Runinten * 2, 10, 4, 2, True)
            File.WriteAllLines(Path.Combine(strInputs, "vfsm.iro"), {FieldWidth & " " & FieldWidth, "3 " & dummy, "0 0", RainDur / 2 * 3600 & " " & dummy, RainDur * 3600 & " 0"})
            File.WriteAllLines(Path.Combine(strInputs, "vfsm.isd"), {NPART & " " & (SAND1 * 0.46) / 100 & " " & SEDYLD(irec) / (RF_Q(irec) * AFIELD * 100) & " " & csoil})
            File.WriteAllLines(Path.Combine(strInputs, "vfsm.iso"), {SysFun.FS(Ksat, 8, 2, 2, True) & " " & Psi & " " & csoil & " " & SM1(irec - 1) & " 0 0.5"})

            My.Computer.FileSystem.CurrentDirectory = strPathVFS
            VB.Interaction.Shell(Path.Combine(strPathVFS, "vfsm.exe") & " vfsm.prj", AppWinStyle.Hide, True)
            My.Computer.FileSystem.CurrentDirectory = APPPath

            ' The performance indicators stand at fixed offsets after their header: inflow (13),
            ' runoff taken in by the strip (16), sediment in (19) and trapped (23).
            Dim osp() As String = File.ReadAllLines(Path.Combine(strPathVFS, "outputs", "vfsm.osp"))
            Dim h As Integer = Array.IndexOf(osp, "       Summary of Buffer Performance Indicators:")
            If h >= 0 Then
                Dim Pin As Double = FirstNumber(osp(h + 13)) + TEMP(irec) / 100 * FieldWidth * BufferWidth
                Dim Pse As Double = FirstNumber(osp(h + 19))
                outinfo &= If(Pin = 0, 100, FirstNumber(osp(h + 16)) / Pin * 100) & "," & If(Pse = 0, 100, FirstNumber(osp(h + 23)) / Pse * 100) & ","
            End If
            sw.WriteLine(outinfo)
        Next
        sw.Close()
    End Sub

    Private Function FirstNumber(ByVal strLine As String) As Double
        Return CDbl(strLine.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)(0))
    End Function

    ''' <summary>
    ''' Runs each event of strCSV through the strip's mass balance (dissolved and sorbed pesticide,
    ''' infiltration, through flow, resuspension, decay between events), rewrites that day's runoff,
    ''' erosion and fluxes in the ZTS file, logs the events in BINPath\owqlog.csv and sums them in
    ''' BINPath\VFSsum.txt.
    ''' </summary>
    Private Sub VFSPSTrun(ByVal strVFSMODoutfile As String, ByVal strZTSfile As String)
        Dim VFSMOD_VOLUME As Single = CSng(Math.Sqrt(AFIELD * 10000))
        Dim VFSMOD_AREA As Single = CSng(txtVL.Text) / 3.28
        Dim propstring() As String = Split(File.ReadAllText(strZTSfile), vbCrLf)
        Dim sa1() As String
        Dim Sed_yld_i(DAYS), Runoff(DAYS), ET(DAYS) As Double
        Dim i As Integer
        For i = 1 To DAYS
            sa1 = propstring(i + 2).Split(New Char() {" "c}, 11, StringSplitOptions.RemoveEmptyEntries)
            Sed_yld_i(i) = CDbl(sa1(5))
            Runoff(i) = CDbl(sa1(6))
            ET(i) = If(sa1.Length > 9, CDbl(sa1(9)), FC1)
        Next

        Dim sw_names As New StreamWriter(BINPath & "owqlog.csv", False)
        sw_names.WriteLine("day,Qin(m3),Ein(kg),dQ,dE,Pid(mg),Pip(mg),dP(REG),dP(LUO),Pm0,Deg,Pod(mg),Pop(mg),Fph_eq,Psub")
        Dim f_res As Double = CDbl(txtFres.Text)
        Dim f_thr As Double = CDbl(txtFthr.Text)
        Dim D As Double = FC1 * 0.02 * VFSMOD_VOLUME * VFSMOD_AREA
        Dim Koc_con As Double = KOC * OC1 / 100 / 1000  'kg OC/L water
        Dim D_para As Double = 0.02 * VFSMOD_VOLUME * VFSMOD_AREA * BD1 * 1000
        Dim Qin, Ein, Pin_dry, Pin_wet, f_out_dis, f_out_sedt, Inf, Inf_LN, Qsurf, Qout_thr, Eout_res As Double
        Dim Ce_in_dis, Ce_in_sedt, Ce_out_dis, Pc_con, DegPm1, DegPm1_pre, Psub, Pout_post, Pout_sedt_post, KOC_adsorb, dP_REG_dis As Double
        Dim nEvent As Integer
        Dim sumQin, sumQout, sumEin, sumEout, sumPin, sumPout As Double

        Dim records As New List(Of String)(File.ReadAllLines(strVFSMODoutfile))
        records.RemoveAt(0)
        For iRec As Integer = 0 To records.Count - 1
            sa1 = records(iRec).Split(New Char() {","c}, 6, StringSplitOptions.RemoveEmptyEntries)
            If sa1.Length < 5 Then Continue For
            i = CInt(sa1(0))
            Qin = CDbl(sa1(1))
            Ein = CDbl(sa1(2))
            f_out_dis = CDbl(sa1(3)) / 100
            f_out_sedt = CDbl(sa1(4)) / 100
            Pin_dry = Sed_yld_i(i) * AFIELD * 10 ^ 11
            Pin_wet = Runoff(i) * AFIELD * 10 ^ 11
            Dim line As String = records(iRec) & Pin_dry & "," & Pin_wet & ","

            Inf = Math.Min(ET(i - 1), FC1) * 0.02 * VFSMOD_VOLUME * VFSMOD_AREA
            Inf_LN = Inf + Math.Min(Qin, D - Inf)
            Qsurf = (1 - f_out_dis) * Qin
            Qout_thr = Math.Min(f_thr * Qin, Qsurf)
            Eout_res = f_res * (1 - f_out_sedt) * Ein
            Ce_in_dis = Pin_dry / Qin
            Ce_in_sedt = If(Ein = 0, 0, Pin_wet / Ein)

            Ce_out_dis = (f_out_dis * Qin * Ce_in_dis + Qout_thr * Ce_in_dis + Pin_wet * f_out_sedt + Eout_res * Ce_in_sedt + DegPm1) /
                         (Inf + Qin * f_out_dis + Qout_thr + (D_para + Eout_res) * Koc_con)
            Pc_con = Koc_con * Ce_out_dis
            If Ce_out_dis > SOL * 1000 Then
                Ce_out_dis = SOL * 1000
                Pc_con = (f_out_dis * Qin * Ce_in_dis + Qout_thr * Ce_in_dis + Pin_wet * f_out_sedt + Eout_res * Ce_in_sedt + DegPm1 -
                          Ce_out_dis * (Inf + Qin * f_out_dis + Qout_thr)) / (D_para + Eout_res)
            End If
            DegPm1 = Inf_LN * Ce_out_dis + D_para * Pc_con
            Psub = Ce_out_dis * Math.Max(0, f_out_dis * Qin + Inf - Inf_LN)
            Pout_post = (Qsurf - Qout_thr) * Ce_in_dis + Qout_thr * Ce_out_dis
            Sed_yld_i(i) = Pout_post / AFIELD / 10 ^ 11
            Pout_sedt_post = (1 - f_out_sedt) * Ein * Ce_in_sedt + Eout_res * (Pc_con - Ce_in_sedt)
            Runoff(i) = Pout_sedt_post / AFIELD / 10 ^ 11
            KOC_adsorb = If(Ein = 0, 0, Qin / Ein / Koc_con)

            ' The regression estimate goes to the log only, clamped to 0..100.
            Select Case cbxRegression.SelectedIndex
                Case 0 'overall: equation (4)
                    dP_REG_dis = 24.79 + 0.54 * (f_out_dis * 100) + 0.52 * (f_out_sedt * 100) - 2.42 * Math.Log(1 + KOC_adsorb) - 0.89 * CLAY1
                Case 1  'snow melt equation (7)
                    dP_REG_dis = -11.5142 + 0.5949 * (f_out_dis * 100) + 0.4892 * (f_out_sedt * 100) - 0.3753 * Math.Log(1 + KOC_adsorb) + 0.2039 * CLAY1
                Case 2  'general equation (8)
                    dP_REG_dis = -14.94 + 0.2786 * (f_out_dis * 100) + 0.878 * (f_out_sedt * 100)
                Case 3  'sedt+adt: equation (10)
                    dP_REG_dis = -21.48 + 9.85 * Math.Log(1 + KOC_adsorb) + 1.0927 * (f_out_sedt * 100)
                Case Else
                    dP_REG_dis = 0
            End Select
            line &= Math.Max(Math.Min(dP_REG_dis, 100), 0) & ","
            If Pin_dry + Pin_wet = 0 Then
                line &= "0,"
            Else
                line &= Math.Min(1 - (Pout_post + Pout_sedt_post) / (Pin_dry + Pin_wet), 1) * 100 & ","
            End If

            ' The stored mass decays until the next event (or the last day).
            Dim iNext As Integer = DAYS
            If iRec < records.Count - 1 Then iNext = CInt(records(iRec + 1).Split(","c)(0))
            DegPm1_pre = DegPm1
            DegPm1 = DegPm1 * Math.Exp(-0.693 / AERO * (iNext - i))
            line &= DegPm1 & "," & DegPm1_pre - DegPm1 & "," & Pout_post & "," & Pout_sedt_post & "," & KOC_adsorb & "," & Psub & ","
            sw_names.WriteLine(line)

            nEvent += 1
            sumQin += Qin
            sumQout += Qsurf
            sumEin += Ein
            sumEout += Ein * (1 - f_out_sedt)
            sumPin += Pin_dry + Pin_wet
            sumPout += Pout_post + Pout_sedt_post

            sa1 = propstring(i + 2).Split(New Char() {" "c}, 11, StringSplitOptions.RemoveEmptyEntries)
            ReDim Preserve sa1(10)
            sa1(0) = SysFun.FD(sa1(0), 2, True, " ")
            sa1(1) = SysFun.FD(sa1(1), 3, True, " ")
            sa1(2) = SysFun.FD(sa1(2), 3, True, " ") & "      "
            sa1(3) = FS(Qsurf / AFIELD / 100, 14, 4, 3, True)
            sa1(4) = FS(Ein * (1 - f_out_sedt) / 1000, 14, 4, 3, True)
            sa1(5) = FS(Sed_yld_i(i), 14, 4, 3, True)
            sa1(6) = FS(Runoff(i), 14, 4, 3, True)
            sa1(7) = FS(0, 14, 4, 3, True)
            sa1(8) = FS(0, 14, 4, 3, True)
            sa1(9) = Nothing
            sa1(10) = Nothing
            propstring(i + 2) = Join(sa1, Nothing)
        Next
        sw_names.Close()
        File.WriteAllText(strZTSfile, Join(propstring, vbCrLf))

        Dim sum As New StreamWriter(BINPath & "VFSsum.txt", False)
        sum.WriteLine("Vegetative filter strip (VFSMOD): " & txtVL.Text & " ft, scenario " & strCropScenario)
        sum.WriteLine("runoff events: " & nEvent)
        sum.WriteLine("                 into the strip     out of the strip    reduction (%)")
        For Each item As Object() In {New Object() {"runoff (m3)", sumQin, sumQout}, New Object() {"sediment (kg)", sumEin, sumEout}, New Object() {"pesticide (mg)", sumPin, sumPout}}
            sum.WriteLine(SysFun.FD(item(0), 15, False, " ") & SysFun.FD(Format(item(1), "0.000E+00"), 18) & SysFun.FD(Format(item(2), "0.000E+00"), 21) &
                          SysFun.FD(If(item(1) = 0, "NA", Format(100 * (1 - item(2) / item(1)), "0.0")), 17))
        Next
        sum.Close()
    End Sub
#End Region

End Class
