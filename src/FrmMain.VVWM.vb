' Builds the water-body simulation inputs for the aquatic evaluation and collects its results.
' AquaticMain turns the chosen use pattern into a per-application load. It writes that load into a
' daily flux file, then runs the external VVWM program once per degradate, or once when there are
' none. Each run rewrites the transfer file with WriteVVWMTransfer102 or WriteVVWMTransfer1032,
' clears old daily outputs, runs the program from BINPath and gathers its results into one
' concentration array for PTI. VVWM_SCF stores a benthic conversion factor in PROPD as a side
' effect of writing the transfer file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports DAO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    '------------------------
    'chemical  properties
    '-----------------------------------
    'PROPD column index
    '-----------------------------------

    'current application index

    '----------------------------------------------


    Private Sub AquaticMain(ByVal AppData(,) As Single)
        ' RUNF0, ESLS0 and UseRateAdj stay zero when UsePattern matches neither case, so the flux
        ' file then carries zero loads on application days.
        Dim k, i, m As Integer
        Dim RUNF0 As Single
        Dim ESLS0 As Single
        Dim UseRateAdj As Single

        'Single application
        Select Case UsePattern

            Case 20
                Dim LabelRate As Single
                LabelRate = CSng(TxtLabelRate_DtD.Text)
                '-----------------------
                Dim useArea As Single
                useArea = 1
                If IsNumeric(TxtUseArea_DtD.Text) Then useArea = CSng(TxtUseArea_DtD.Text)
                LabelRate = LabelRate * useArea
                '------------------------------
                Dim SubCap As Single
                Dim Washoff As Single
                Dim mRTU_cm2 As Single
                Dim interval As Single
                Dim w As Single
                Dim f1 As Single
                Dim f3 As Single

                SubCap = CSng(TxtSubCap_DtD.Text)
                Washoff = CSng(TxtWashoff_DtD.Text)
                interval = CSng(TxtInterval_DtD.Text)
                w = CSng(txtW_DtD.Text)
                f1 = CSng(txtf1_DtD.Text)
                f3 = CSng(txtf3_DtD.Text)

                ' The label rate, already scaled by use area, is multiplied by the substrate and
                ' washoff factors, then divided by interval and w. For example, LabelRate 2,
                ' SubCap 0.5, Washoff 0.8, interval 4 and w 2 give 0.1, and f1 1 with f3 0.5 then
                ' give 0.05.
                UseRateAdj = LabelRate * SubCap * Washoff / interval
                UseRateAdj = UseRateAdj / w

                UseRateAdj *= f1 * f3

                'water limited RTU mass
                If ChkDtD_RTU.Checked = True Then
                    Dim RTUmass As Single
                    ' The RTU mass is scaled by the fixed factor so it can be compared directly
                    ' with LabelRate in the ratio below.
                    RTUmass = CDbl(TxtDtD_RTUmass.Text) * 28350000.0
                    Dim Mrtu As Single
                    Mrtu = RTUmass / LabelRate
                    ' Only a ratio below one lowers the rate. A ratio of 0.4 cuts UseRateAdj to 40
                    ' percent, and a ratio of one or more leaves it unchanged.
                    If Mrtu < 1 Then  'not needed if Mrtu > =1 same as the label rate used mass
                        UseRateAdj = UseRateAdj * Mrtu
                    End If
                End If

                TxtCR_DtD.Text = FRalsalix(UseRateAdj)

                Dim SS As Single
                Dim fW As Single
                ' fW is the dissolved fraction left after sorption to suspended solids. For
                ' example, KOCwater 1000, focSED 0.04 and SS 30 give 1/(1+0.0012), about 0.9988.
                SS = CSng(txtSS_DtD.Text)
                'sorbed suspended solid
                fW = 1 / (1 + KOCwater * focSED * SS / 1000000)

                ' RUNF0 and ESLS0 split the same loading by fW and 1 - fW, so together they equal
                ' depth_0*AWATER*UseRateAdj/AFIELD/10^11.
                RUNF0 = depth_0 * AWATER * fW * UseRateAdj / AFIELD / 10 ^ 11
                'initialize the output
                ESLS0 = depth_0 * AWATER * (1 - fW) * UseRateAdj / AFIELD / 10 ^ 11

            Case 30

                If obnUseRate.Checked Then
                    ' A rate entry is turned into a concentration by dividing by depth_0.
                    ' Otherwise the concentration is taken as typed. All of it goes to RUNF0,
                    ' since nothing here is sorbed.
                    UseRateAdj = 100 * CDbl(txtSingleRate.Text) / depth_0
                Else
                    UseRateAdj = CSng(txtUseConc.Text)
                End If
                ESLS0 = 0
                RUNF0 = depth_0 * AWATER * UseRateAdj / AFIELD / 10 ^ 11

        End Select


        Dim strFileName As String

        ' PRZM5.ZTS is rewritten on every call, and only this code writes the loads into it.
        strFileName = BINPath & "PRZM5.ZTS"
        Dim stream As StreamWriter
        stream = New StreamWriter(strFileName, False)

        stream.WriteLine("an artifical PRZM output for aquatic evaluation, Jan Novak ")
        stream.WriteLine()
        stream.WriteLine("                   RUNF0         ESLS0         RFLX1         EFLX1         RFLX2         EFLX2")

        Dim mDate As Date
        mDate = New Date(1961, 1, 1)
        Dim strData As String
        Dim mCountApp As Integer
        ' One row is written for every calendar day of the fixed thirty-year span, with the year
        ' given as an offset from 1900 and a two-character padded month and day.
        Do While mDate.Year <= 1990
            strData = CStr(mDate.Year - 1900)
            strData = strData & " " & FDstr(mDate.Month, 2, True, " ") & " " & FDstr(mDate.Day, 2, True, " ")

            'find if there is application
            For mCountApp = 1 To UseApps
                If mDate.Day = AppData(mCountApp, 1) And mDate.Month = AppData(mCountApp, 2) Then
                    Exit For
                End If
            Next
            ' The same RUNF0 and ESLS0 are written on each matching day in every year. They go in
            ' the third and fourth numeric fields, and the other fields stay zero.
            If mCountApp <= UseApps Then

                strData = strData & "           0.000         0.000   " & FS(RUNF0, 14, 4, 2, True) & FS(ESLS0, 14, 4, 2, True) & "      0.000         0.000    "
            Else
                strData = strData & "           0.000         0.000         0.000         0.000         0.000         0.000    "
            End If
            stream.WriteLine(strData)

            mDate = mDate.AddDays(1)
        Loop
        stream.Close()


        '--------------------
        Dim PWC_Conc(,,) As Double
        ' The first index is the degradate number. The zero slice is used when no degradates
        ' exist.
        ReDim PWC_Conc(nDeg, DAYS, 1)
        Array.Clear(PWC_Conc, 0, PWC_Conc.Length)
        Dim resVVWM As String
        resVVWM = BINPath & "VVWM"

        ' Each degradate gets a full run of its own that rewrites the transfer file, so results
        ' are read right after each run, before the next run overwrites them. A rate of 0 is
        ' passed, so every application mass in the transfer file comes out zero.
        If nDeg > 0 Then
            For k = 1 To nDeg
                VVWM_Run("Aquatic", "w23232.dvf", 0, AppData, k, resVVWM)
                VVWM_ReadResults(PWC_Conc, k, resVVWM)
            Next k
        Else
            VVWM_Run("Aquatic", "w23232.dvf", 0, AppData, 0, resVVWM)
            ' k has not been assigned on this path, so it is 0 and the results fill slice 0.
            VVWM_ReadResults(PWC_Conc, k, resVVWM)
        End If

        PTI(PWC_Conc)

    End Sub
    ''' <summary>
    ''' Writes the transfer file in the format chosen by ObnPWC152, removes the previous daily
    ''' outputs, and runs the VVWM executable on BINPath, waiting until it exits. Deleting the daily
    ''' files first means a run that produces nothing leaves no stale results behind for the reader
    ''' to pick up. The degradate daily file is removed only when a degradate is being run. The
    ''' working directory is switched to BINPath because the transfer file is named without a path,
    ''' and it is restored to APPPath afterwards.
    ''' </summary>
    Sub VVWM_Run(ByVal strScenario_PRZM As String, ByVal strMetFile As String, ByVal UseRateAdj As Single, ByVal AppData(,) As Single, ByVal iDeg As Integer, ByVal resVVWM As String)

        If ObnPWC152.Checked Then
            WriteVVWMTransfer102(strScenario_PRZM, strMetFile, UseRateAdj, AppData, iDeg, resVVWM)
        Else
            WriteVVWMTransfer1032(strScenario_PRZM, strMetFile, UseRateAdj, AppData, iDeg, resVVWM)
        End If



        MyDeleteFile2(resVVWM & "_Pday.txt")
        If iDeg > 0 Then
            MyDeleteFile2(resVVWM & "_Dday.txt")
        End If

        My.Computer.FileSystem.CurrentDirectory = BINPath
        VB.Interaction.Shell(BINPath & exeVVWM & " VVWMTransfer.txt", AppWinStyle.Hide, True, -1)
        My.Computer.FileSystem.CurrentDirectory = APPPath


    End Sub
    '----------------------------------------------------------------
    Private Sub WriteVVWMTransfer102(ByVal strScenario As String, ByVal PRZMMetFileTemp As String, ByVal UseRateAdj As Single, ByVal AppData(,) As Single, ByVal iDeg As Integer, ByVal resVVWM As String)
        ' Writes vvwmTransfer.txt line by line in the fixed order the VVWM input expects. Parent
        ' properties come from form-level fields, and degradate properties come from PROPD row
        ' iDeg, or stay zero when iDeg is 0. Water-body properties are read from the
        ' receivingwater row named by strWaterbody, with any single quotes doubled so the name
        ' cannot break the SQL literal. Inserting, removing or reordering a write shifts every
        ' later field.
        Dim ObsNames() As String

        '----------------------------------------------
        'chemical input

        Dim strChemName As String
        Dim strEstKoc As String

        Dim chemSOL As Single
        Dim chemKOC As Single
        Dim chemHYDRO As Single
        Dim chemAERO_W As Single
        Dim chemANAER_W As Single
        Dim chemMWT As Single
        Dim chemVP As Single
        Dim chemAQPHOT As Single
        Dim chemSPHOT As Single
        Dim chemAERO As Single
        Dim chemHENRY As Single
        Dim chemHeatHenry As Single
        Dim chemDKW As Single
        Dim chemDKD As Single
        Dim chemDKP As Single
        Dim chemDKH As Single
        Dim chemDKS As Single
        Dim chemDKF As Single


        strChemName = CHEMNAME_P

        If iDeg > 0 Then
            chemSOL = PROPD(iDeg, colSOL)
            chemKOC = PROPD(iDeg, colKOC)
            chemHYDRO = PROPD(iDeg, colHYDRO)
            chemAERO_W = PROPD(iDeg, colAERO_W)
            chemANAER_W = PROPD(iDeg, colANAER_W)

            chemMWT = PROPD(iDeg, colMWT)
            chemVP = PROPD(iDeg, colVP)
            chemAQPHOT = PROPD(iDeg, colAQPHOT)
            chemSPHOT = PROPD(iDeg, colSPHOT)
            chemAERO = PROPD(iDeg, colAERO)
            chemHENRY = PROPD(iDeg, colHENRY)
            chemHeatHenry = PROPD(iDeg, colHEATHenry)
            chemDKW = PROPD(iDeg, colDKW)
            chemDKD = PROPD(iDeg, colDKD)
            chemDKP = PROPD(iDeg, colDKP)
            chemDKH = PROPD(iDeg, colDKH)
            chemDKS = PROPD(iDeg, colDKS)
            chemDKF = PROPD(iDeg, colDKF)
        End If

        ' i2 is written as the number of chemicals, 1 for the parent alone and 2 with a degradate.
        Dim i2 As Integer
        i2 = 1
        If iDeg > 0 Then
            i2 = 2
        End If

        '--------------------
        'reading waterbody properties

        Dim DEPTH_MAX As Single
        Dim DFAC As Single
        Dim SUSED As Single
        Dim CHL As Single
        Dim FROC1 As Single
        Dim DOC1 As Single
        Dim PLMAS As Single
        Dim benthic_depth As Single
        Dim porosity As Single
        Dim bulk_density As Single
        Dim FROC2 As Single
        Dim DOC2 As Single
        Dim BNMAS As Single
        Dim D_over_dx As Single
        Dim dForceFlag As Integer
        Dim burialDepth As Single
        Dim burialflag As Single
        Dim PRBEN As Single
        Dim simtypeflag As Single
        Dim baseflow As Single


        Dim rs As DAO.Recordset

        rs = dbase.OpenRecordset("select * from receivingwater where scenarioname ='" & Replace(strWaterbody, "'", "''") & "'")

        DEPTH_MAX = rs.Fields("depth_max").Value
        DFAC = rs.Fields("DFAC").Value
        SUSED = rs.Fields("SUSED").Value

        CHL = rs.Fields("CHL").Value
        FROC1 = rs.Fields("FROC1").Value
        DOC1 = rs.Fields("DOC1").Value
        PLMAS = rs.Fields("PLMAS").Value
        benthic_depth = rs.Fields("benthic_depth").Value

        porosity = rs.Fields("porosity").Value
        bulk_density = rs.Fields("bulk_density").Value

        FROC2 = rs.Fields("FROC2").Value
        DOC2 = rs.Fields("DOC2").Value

        BNMAS = rs.Fields("BNMAS").Value
        D_over_dx = rs.Fields("D_over_dx").Value

        burialflag = rs.Fields("burialflag").Value

        PRBEN = rs.Fields("PRBEN").Value
        simtypeflag = rs.Fields("simtypeflag").Value
        baseflow = rs.Fields("baseflow").Value

        rs.Close()
        ' The benthic conversion factor (pore water to dry sediment) that the reports use.
        PROPD(0, colSCF) = VVWM_SCF(0, bulk_density, benthic_depth, DOC2, porosity, FROC2, BNMAS)
        PROPD(iDeg, colSCF) = VVWM_SCF(iDeg, bulk_density, benthic_depth, DOC2, porosity, FROC2, BNMAS)
        '--------------------
        Dim strOut As String
        Dim stream As StreamWriter
        stream = New StreamWriter(BINPath & "vvwmTransfer.txt", False)
        ' The Finally block closes the writer even if a formatting call or a conversion throws
        ' partway through.
        Try

        stream.WriteLine("PRZM5") 'model name
        stream.WriteLine(CHEMNAME_P) 'chemical name
        stream.WriteLine(i2) 'estimate Kd (1) OR use Koc(2) using CKOW, KOCW
        'we do not use Kd, if there is metabolite, then it will be KOC approach

        If i2 = 1 And chkKD.Checked Then
            stream.WriteLine("False")
            strEstKoc = CStr(KDwater) & ",,"
        Else
            stream.WriteLine("True")
            strEstKoc = CStr(KOCwater) & ","
            strEstKoc = strEstKoc & CStr(chemKOC) & ",,"
        End If
        stream.WriteLine(strEstKoc)


        ' Each degradation entry lists the parent value, then the degradate value, then two empty
        ' fields. The following line gives the reference temperature for each chemical.
        strOut = CStr(AERO_W) & "," & CStr(chemAERO_W) & ",,"
        stream.WriteLine(strOut)
        stream.WriteLine("20,20,20,")

        strOut = CStr(ANAER_W) & "," & CStr(chemANAER_W) & ",,"
        stream.WriteLine(strOut)
        stream.WriteLine("20,20,20,")

        strOut = CStr(AQPHOT) & "," & CStr(chemAQPHOT) & ",,"
        stream.WriteLine(strOut)
        stream.WriteLine("40,40,40,")


        strOut = CStr(HYDRO) & "," & CStr(chemHYDRO) & ",,"
        stream.WriteLine(strOut)
        'FOR parent and first degradate using the same alkaline hydrolysis rate constant at pH =7

        strOut = CStr(AERO) & "," & CStr(chemAERO) & ",,"
        stream.WriteLine(strOut)

        stream.WriteLine("20,20,20,")
        ' PLDKRT is converted to a half-life as 0.693/PLDKRT, so a rate of 0.1 gives 6.93. A zero
        ' rate writes BIG to avoid dividing by zero. The degradate always gets BIG.
        If PLDKRT = 0 Then
            strOut = CStr(BIG) & ","
        Else
            strOut = CStr(0.693 / PLDKRT) & ","
        End If
        strOut = strOut & CStr(BIG) & ",,"
        stream.WriteLine(strOut)


        strOut = CStr(MWT) & "," & CStr(chemMWT) & ",,"
        stream.WriteLine(strOut)

        strOut = CStr(VP) & "," & CStr(chemVP) & ",,"
        stream.WriteLine(strOut)

        strOut = CStr(SOL) & "," & CStr(chemSOL) & ",,"
        stream.WriteLine(strOut)

        stream.WriteLine(CStr(chemDKW) & ",,")
        stream.WriteLine(CStr(chemDKD) & ",,")
        stream.WriteLine(CStr(chemDKP) & ",,")
        stream.WriteLine(CStr(chemDKH) & ",,")
        stream.WriteLine(CStr(chemDKS) & ",,")
        stream.WriteLine(CStr(chemDKF) & ",,")

        strOut = FF(PROPD(0, colDAIR), 8, 3, True, True) & ",0,,"
        stream.WriteLine(strOut)


        strOut = FS(PROPD(0, colHENRY), 8, 2, 2, True) & "," & FS(chemHENRY, 8, 2, 2, True) & ",,"
        stream.WriteLine(strOut)

        strOut = CStr(PROPD(0, colHEATHenry)) & "," & CStr(chemHeatHenry) & ",," 'pesticide heat of henry's law constant
        stream.WriteLine(strOut)

        stream.WriteLine("2") 'groundwater option
        stream.WriteLine(strScenario) 'groundwater scenario
        stream.WriteLine(BINPath & PRZMMetFileTemp) 'metfile name
        stream.WriteLine("")

        ' Each simtypeflag value from 1 to 5 turns on exactly one flag in a list of seven.
        Select Case simtypeflag
            Case 1
                strOut = "False,False,True,False,False,False,False"
            Case 2
                strOut = "False,True,False,False,False,False,False"
            Case 3
                strOut = "True,False,False,False,False,False,False"
            Case 4
                strOut = "False,False,False,True,False,False,False"
            Case 5
                strOut = "False,False,False,False,True,False,False"
        End Select

        stream.WriteLine(strOut)

        stream.WriteLine("False,30,1,") 'open outlet water body file
        If burialflag = 0 Then
            stream.WriteLine("False")

        Else

            stream.WriteLine("True")

        End If
        Dim iBurial As Integer
        ' The loop variable serves only as a counter, so four blank lines are written here and
        ' three in the loop further down.
        For iBurial = 35 To 38
            stream.WriteLine("")
        Next


        stream.WriteLine(D_over_dx)
        stream.WriteLine(PRBEN)
        stream.WriteLine(benthic_depth)
        stream.WriteLine(porosity)
        stream.WriteLine(bulk_density)
        stream.WriteLine(FROC2)
        stream.WriteLine(DOC2)
        stream.WriteLine(BNMAS)

        stream.WriteLine(DFAC)
        stream.WriteLine(SUSED)
        stream.WriteLine(CHL)
        stream.WriteLine(FROC1)
        stream.WriteLine(DOC1)
        stream.WriteLine(PLMAS)

        Dim iField As Integer
        For iField = 53 To 55
            stream.WriteLine("")
        Next

        ' totApps is written as the count ahead of the day list and the mass list built below.
        stream.WriteLine(totApps)

        Dim idate1, idate2 As Date
        idate1 = New Date(1961, 1, 1)

        Dim strApp, strApp2 As String

        Dim iYear, iApp As Integer

        strApp = "" 'gpa
        strApp2 = "" 'days

        ' Each year stepped by UseInterval_YEAR repeats every AppData row. The mass is UseRateAdj
        ' times column 6 times AWATER/10000 times column 9. The day number counts from the first
        ' day of the span, so the second day of the first year gives 2.
        For iYear = 1961 To 1990 Step UseInterval_YEAR
            For iApp = 1 To UseApps
                strApp = strApp & CStr(UseRateAdj * AppData(iApp, 6) * (AWATER / 10000) * AppData(iApp, 9)) & ","
                idate2 = New Date(iYear, AppData(iApp, 2), AppData(iApp, 1))
                strApp2 = strApp2 & CStr(DateDiff(DateInterval.Day, idate1, idate2, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1) & ","

            Next iApp
        Next iYear

        stream.WriteLine(strApp2)

        stream.WriteLine(simtypeflag)

        ' AFIELD is multiplied by 10000 before it is written, while AWATER is written as stored.
        stream.WriteLine(10000 * AFIELD)
        stream.WriteLine(AWATER)
        stream.WriteLine(depth_0)

        stream.WriteLine(DEPTH_MAX)

        stream.WriteLine(strApp)
        stream.WriteLine("0")
        stream.WriteLine(baseflow)

        stream.WriteLine("1")
        stream.WriteLine("False") 'not available yet
        stream.WriteLine("False,15")

        ' The parent and first degradate outputs take the resVVWM prefix that VVWM_Run clears and
        ' the results reader expects. The remaining output files use fixed names in the working
        ' directory.
        stream.WriteLine(resVVWM & "_Pday.txt")
        stream.WriteLine(resVVWM & "_Dday.txt")
        stream.WriteLine("VVWM_Degradate2_daily.txt")
        stream.WriteLine(resVVWM & "_Psum.txt")
        stream.WriteLine(resVVWM & "_Dsum.txt")
        stream.WriteLine("VVWM_Degradate2.txt")

        stream.WriteLine("VVWM_Parent_DEEM.rdf") 'output file
        stream.WriteLine("VVWM_Degradate1_DEEM.rdf") 'output file
        stream.WriteLine("VVWM_Degradate2_DEEM.rdf") 'output file
        stream.WriteLine("VVWM_Parent_Calendex.rdf") 'output file
        stream.WriteLine("VVWM_Degradate1_Calendex.rdf") 'output file
        stream.WriteLine("VVWM_Degradate2_Calendex.rdf") 'output file

        stream.WriteLine("VVWM_15_Parent.txt")
        stream.WriteLine("VVWM_15_Degradate1.txt")
        stream.WriteLine("VVWM_15_Degradate2.txt")

        Finally
            stream.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Computes the benthic conversion factor for the parent when iDeg is 0, using KOCwater, or for
    ''' degradate iDeg using its PROPD Koc. The parameters have no declared type and are bound late,
    ''' because Option Strict is off.
    ''' </summary>
    Private Function VVWM_SCF(ByVal iDeg, ByVal bulk_density, ByVal benthic_depth, ByVal DOC2, ByVal porosity, ByVal FROC2, ByVal BNMAS) As Single
        Dim chemKOC As Single
        If iDeg = 0 Then
            chemKOC = KOCwater
        Else
            chemKOC = PROPD(iDeg, colKOC)
        End If

        Dim CHBNPR As Single
        Dim DFBNPR_temp As Single
        Dim DFBNPR As Single
        Dim PRSBNS As Single
        Dim BNMASS As Single

        ' CHBNPR is estimated from Koc with a power law. A Koc of 0.35 makes the base 1, which
        ' gives 0.436.
        CHBNPR = 0.436 * (chemKOC / 0.35) ^ 0.907 'no season feature from VVWM
        DFBNPR_temp = chemKOC * FROC2 / 1000
        ' The mass term adds biomass, DOC and pore-water parts. The pore-water part is
        ' porosity*10^6, so a porosity of 0.5 contributes 500000.
        BNMASS = CHBNPR * BNMAS / benthic_depth + chemKOC * DOC2 * porosity + porosity * 1000 * 1000
        ' The mass term is divided by bulk density and by 10^9 before the sorbed term is added.
        ' The total is multiplied by 1000 on return.
        PRSBNS = DFBNPR_temp + (BNMASS / bulk_density) / 1000 / 1000 / 1000

        Return PRSBNS * 1000

    End Function

End Class
