Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Main Sub/Function"

    ''' <summary>
    ''' Sets the soil fractions from UsePattern, can redirect the weather file for runoff
    ''' restriction, fills CONC3D for each chemical and passes it to PTI. It always returns 1;
    ''' conversion errors surface as exceptions.
    ''' </summary>
    Private Function PL6Main(ByVal blnVFS As Boolean) As Integer
        'USSA patterns
        Select Case UsePattern
            ' Pattern 50 leaves f1t to f4t at whatever they held before this call.
            Case 50
                'Do nothing
            Case 51 'apply chemicals to first inch
                f1t = 0
                f2t = 0.001
                f3t = 0.1
                f4t = 0
            Case Else
                f1t = 0
                f2t = 0
                f3t = 1
                f4t = 0
        End Select

        'Impervious surface reporting
        KdIMP = 0
        ' CSng and CInt throw on non-numeric text, so a checked box needs a number in its field.
        If chkKdIMP.Checked = True Then KdIMP = CSng(txtKdIMP.Text)
        If chkUseInterval_YEAR.Checked = True Then UseInterval_YEAR = CInt(txtUseInterval_YEAR.Text)

        ' PRZMMetFile is a shared field. Appending RR redirects every later reader to the adjusted
        ' file, including BLMFAV in PTI.
        If chkRunoffRestriction.Checked = True Then
            'Call PRZM to get adjusted runoff factor

            SysFun.Metadj_RunoffRestriction(BINPath, PRZMMetFile, AppData, CInt(TxtRainWindow.Text))
            '*** Adjusted Runoff Depth files
            PRZMMetFile &= "RR"
        End If

        Dim iDeg As Integer
        Dim CONC3D(,,) As Double
        Dim strCON_FILE As String

        Dim Asum() As Double = New Double(2) {} '0-parent, 1-deg1, 2-others
        Array.Clear(Asum, 0, Asum.Length)

        ' The layout is CONC3D(chemical, day, medium). Chemical 0 is the parent, days run 1 to
        ' DAYS with index 0 unused, and medium 0 is water column, 1 pore water.
        ReDim CONC3D(nDeg, DAYS, 1)
        Array.Clear(CONC3D, 0, CONC3D.Length)
        strCON_FILE = BINPath & "VVWM"

        ' With no degradates, index 0 is passed so the single chemical is still evaluated once.
        If nDeg > 0 Then
            For iDeg = 1 To nDeg
                PL6Eval2(CONC3D, iDeg, AppData, strCON_FILE, blnVFS)
            Next iDeg
        Else
            'nondegrate can be passed as positive 0 (aerobic soil) or negative 0 (aerobic aquatic)
            '9/27/2018
            PL6Eval2(CONC3D, 0, AppData, strCON_FILE, blnVFS)
        End If

        PTI(CONC3D)
        Return 1
    End Function

    Private Sub PTI(ByVal CONC As Double(,,))
        'If multiple degradates or nondegradate is included, concentrations will be the multiplication 
        'of the parent concentration and its formation fraction. Consequently, value of the day further
        'away from the application is likely smaller than the value of a closer day in these scenarios; 
        'consequently, the following code sorting EEC from highest to lowest returns EECs of multiple 
        'consecutive days. The highest EEC will be the winner in the end. If the nondegradate is 
        'passed as positive 0 (aerobic soil) or negative 0 (aerobic aquatic)
        'in the evaluation (not the first key opening the database was negative),
        'newly added code below would also mean setting all daily values to zero except for the application day.
        '9/27/2018

        'EEC_daily file is needed later for RQ calculations.
        PrintDailyEEC(CONC, "EEC")
        PrintSumEEC(CONC)

        'Make ugly linear sedimentology modeling presentable; BLM is based on the highest dry weight concentration on a daily basis.

        Dim seqBLM() As Single
        Dim iDay, iDeg As Integer
        ' CONC is an array passed ByVal, so only the reference is copied. The divisions below
        ' overwrite the caller's CONC3D, which is why both concentration reports are written
        ' before this point.
        If ChkBLM.Checked = True Then
            seqBLM = BLMFAV(BINPath & PRZMMetFile, DAYS)
            For iDay = 1 To DAYS
                ' Only the parent row is scaled here; degradate rows keep their concentrations.
                ' seqBLM needs entries for days 1 to DAYS, and a zero entry gives Infinity or NaN
                ' rather than an error.
                CONC(0, iDay, 0) /= seqBLM(iDay)
                CONC(0, iDay, 1) /= seqBLM(iDay)
            Next


        Else    'convert to sediment bases
            For iDay = 1 To DAYS
                For iDeg = 0 To nDeg
                    ' Dividing by the toxicity value turns each concentration into a ratio: 2 ppb
                    ' against a TOX of 10 gives 0.2. The water column uses colTOX and the pore
                    ' water uses colTOXSED, which FillPROP may already have moved to a pore-water
                    ' basis.
                    CONC(iDeg, iDay, 0) /= PROPD(iDeg, colTOX)
                    CONC(iDeg, iDay, 1) /= PROPD(iDeg, colTOXSED)
                Next
            Next
        End If

        'Rewrite EEC_daily to reflect sediment units
        PrintDailyEEC(CONC, "RQ")

        'Populate summary table. Compare to AOC, if necessary.
        'Adjusting to RQ may be a good idea for user interface; but compare will be easier without 
        'conversion for interpolation. Also consider to print RQ to a file DWA may copy-and-paste to LOC table.
        'By doing so eliminating the predicted daily in track changes mode. Note, this will reduce the credibility
        'of this program.

        Dim seqWat() As Double = New Double(DAYS) {}
        Dim seqBen() As Double = New Double(DAYS) {}
        For iDeg = 0 To nDeg
            For iDay = 1 To DAYS
                seqWat(iDay) = CONC(iDeg, iDay, 0)
                seqBen(iDay) = CONC(iDeg, iDay, 1)
                ' With no degradates, PTU1 gets the parent ratios here. With degradates it is
                ' overwritten further down by the summed ratios.
                If iDeg = 0 And nDeg = 0 Then
                    '**Generate PTU1/PTU2 for DWA
                    PTU1(iDay, 0) = seqWat(iDay)
                    PTU1(iDay, 1) = seqBen(iDay)
                End If

            Next iDay
            RQ(iDeg, 1) = CSng(STAT_1in10year(seqWat, "max"))
            RQ(iDeg, 2) = CSng(STAT_1in10year(seqBen, "max"))
        Next iDeg '3D array storing everything: CONC(iDeg,iDay,0/1)-wat/ben


        '**Create combined arrys for degradate and other metabolites
        '2/22/2013
        If nDeg > 0 Then
            ' Both arrays hold DAYS + 1 elements, so either length clears the whole array. They
            ' must be empty before the per-day sums start.
            Array.Clear(seqWat, 0, seqBen.Length)
            Array.Clear(seqBen, 0, seqBen.Length)
            ' With degradates, RQ(0, ..) is replaced by the peak of the summed daily ratios, so
            ' the indicators below judge parent and degradates together.
            For iDay = 1 To DAYS
                For iDeg = 0 To nDeg
                    seqWat(iDay) += CONC(iDeg, iDay, 0)
                    seqBen(iDay) += CONC(iDeg, iDay, 1)
                Next
                PTU1(iDay, 0) = seqWat(iDay)
                PTU1(iDay, 1) = seqBen(iDay)
            Next


            '**Rank daily concentration to establishcumulative distribution
            RQ(0, 1) = CSng(STAT_1in10year(seqWat, "max"))
            RQ(0, 2) = CSng(STAT_1in10year(seqBen, "max"))
        End If

        ' Above 0.5 grades 3, above 0.1 up to 0.5 grades 2, anything else grades 1; a ratio of
        ' exactly 0.5 grades 2.
        If RQ(0, 1) > 0.5 Then
            INDICATOR(5, 1) = 3
        ElseIf RQ(0, 1) > 0.1 Then
            INDICATOR(5, 1) = 2
        Else
            INDICATOR(5, 1) = 1
        End If

        If RQ(0, 2) > 0.5 Then
            INDICATOR(5, 2) = 3
        ElseIf RQ(0, 2) > 0.1 Then
            INDICATOR(5, 2) = 2
        Else
            INDICATOR(5, 2) = 1
        End If
    End Sub

    ''' <summary>
    ''' Expects EEC(chemical, period, medium), where period k + 1 matches the k-th entry of strMAs
    ''' and medium 0 is water column, 1 pore water.
    ''' </summary>
    Private Sub PrintSumEEC2(ByVal EEC As Single(,,), ByVal strMAs As String())
        'This function is for testing only. Values are stored in EEC() rather than CONC(),
        'OVERALL AVERAGE already exists, and it is saved as an element of MA array (maDay) 
        'with a value of -1. PrintSumEEC above has been modified to accommodate the time-span
        'selection function; it recalculates STAT_Chronic from CONC(). 8-29-2013

        Dim blnSolExceed As Boolean
        Dim nMA As Integer = strMAs.Length
        Dim nMADays As Integer
        Dim iMA, iDeg As Integer
        Dim strLINE, strMA, DWA As String
        DWA = APPPath & "EEC_summary.txt"
        If File.Exists(DWA) = True Then File.Delete(DWA)
        Dim EECfile As StreamWriter
        EECfile = New StreamWriter(DWA, False)
        Dim blnDWA As Boolean = ObnWaterbody_DWA.Checked

        If blnDWA = True Then
            EECfile.WriteLine("Outputs: summary of 1-in-10-year EDWCs")
        Else
            EECfile.WriteLine("Outputs: summary of 1-in-10-year EECs")
        End If
        EECfile.WriteLine("=================================================================")
        EECfile.WriteLine(FDstr(strWaterbody, 15) & " | waterbody scenario")
        EECfile.WriteLine()

        Dim SFC, SOL As Single
        SFC = PROPD(0, colSCF)

        ' BLM or pattern 20 writes only the parent's first period and closes the file here.
        If ChkBLM.Checked Or UsePattern = 20 Then
            strLINE = "                  "
            EECfile.WriteLine(strLINE & CHEMNAMEs(0))
            EECfile.WriteLine(strLINE & "---------------")
            strLINE = FDstr(FLuo(EEC(0, 1, 0)), 15) & " | acute EEC, water column (ppb)"
            EECfile.WriteLine(strLINE)
            strLINE = FDstr(FLuo(EEC(0, 1, 1)), 15) & " | acute EEC, pore water (ppb)"
            EECfile.WriteLine(strLINE)
            strLINE = FDstr(FLuo(EEC(0, 1, 1) * SFC), 15) & " | acute EEC, benthic region (μg/kg[dw])"
            EECfile.WriteLine(strLINE)
            strLINE = FDstr(FLuo(SFC), 15) & " | Benthic Conversion Factor, pore water (ppb) to dry weight based (μg/kg[dw])"
            EECfile.WriteLine(strLINE)
            EECfile.Close()
        Else
            For iDeg = 0 To nDeg
                SFC = PROPD(iDeg, colSCF)
                SOL = PROPD(iDeg, colSOL) * 1000
                blnSolExceed = False
                strLINE = "                  "
                EECfile.WriteLine(strLINE & CHEMNAMEs(iDeg))
                EECfile.WriteLine(strLINE & "---------------")
                For iMA = 0 To nMA - 1
                    nMADays = CInt(strMAs(iMA))

                    If nMADays = -1 Then
                        strMA = "overall average"
                    ElseIf nMADays = 1 Then
                        strMA = "daily average"
                        ' Solubility is checked only on the daily entry.
                        If EEC(iDeg, iMA + 1, 0) > SOL Or EEC(iDeg, iMA + 1, 1) > SOL Then blnSolExceed = True
                    ElseIf nMADays = 365 Then
                        strMA = "annual average"
                    Else
                        strMA = nMADays & "-day average"
                    End If

                    strLINE = FDstr(FLuo(EEC(iDeg, iMA + 1, 0)), 15) & " | " & strMA & ", water column (ppb)"
                    EECfile.WriteLine(strLINE)
                    If blnDWA = False Then
                        strLINE = FDstr(FLuo(EEC(iDeg, iMA + 1, 1)), 15) & " | " & strMA & ", pore water (ppb)"
                        EECfile.WriteLine(strLINE)
                        strLINE = FDstr(FLuo(EEC(iDeg, iMA + 1, 1) * SFC), 15) & " | " & strMA & ", benthic region (μg/kg[dw])"
                        EECfile.WriteLine(strLINE)
                    End If
                Next iMA
                strLINE = FDstr(FLuo(SFC), 15) & " | Benthic Conversion Factor, pore water (ppb) to dry weight based (μg/kg[dw])"
                EECfile.WriteLine(strLINE)
                EECfile.WriteLine()
            Next iDeg

            If blnSolExceed = True Then
                EECfile.WriteLine("Warning: EEC exceeds the water solubility!")
            End If
            EECfile.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes EEC_summary.txt from unscaled concentrations, so it has to run before PTI divides
    ''' CONC.
    ''' </summary>
    Private Sub PrintSumEEC(ByVal CONC As Double(,,))
        '*** Populate "summary.eec" output file for DWA.
        'Assume the following order of MA period: 1,4,21,60,365,-1
        'Enhanced to incorperate time span selection from the front end, 8-29-2013
        'This function will call STAT_Chronic.
        '***********************************************************
        'This function has assumed how CONC was formatted in the main reading routine.
        'Given VVWM changes, it has higher risks to change the main reading routine, therefore chosing modifying this function.
        'The structure of CONC in the future can be reverse assumed through this function.
        'Strict criteria could be followed.
        '***********************************************************

        Dim DWA As String

        Dim EECfile As StreamWriter
        Dim blnDWA As Boolean = ObnWaterbody_DWA.Checked

        DWA = APPPath & "EEC_summary.txt"
        If File.Exists(DWA) = True Then File.Delete(DWA)

        EECfile = New StreamWriter(DWA, False)
        ' The drinking-water choice replaces strEECMA itself, so the shorter list 1,365,-1 stays
        ' in place for later calls.
        If strEECMA = Nothing Then strEECMA = "1,4,21,60,365,-1"
        If blnDWA = True Then
            strEECMA = "1,365,-1"
            EECfile.WriteLine("Outputs: summary of 1-in-10-year EDWCs")
        Else
            EECfile.WriteLine("Outputs: summary of 1-in-10-year EECs")
        End If

        Dim iDeg, iDay, nMADays As Integer
        Dim strMA As String
        ' Spaces and commas both separate entries: "1, 4,,21" gives 1, 4 and 21. Each entry must
        ' be an integer for CInt.
        Dim strMAs As String() = strEECMA.Split(New Char() {CChar(" "), CChar(",")}, StringSplitOptions.RemoveEmptyEntries)

        EECfile.WriteLine("=================================================================")
        EECfile.WriteLine(FDstr(strWaterbody, 15) & " | waterbody scenario")
        EECfile.WriteLine()

        'Print out EEC for each degradate and nondegradate; first...
        'concentrations over the evaluation period will be solely based on the application day; second...
        'daily concentrations of an application will disappear after evaluated for VVWM, PWC, etc.;
        'further, parent conc will multiply its formation fraction to produce degradate or nondegradate conc for each day.
        'Therefore, except for the second moon, you have to live with me through the whole evaluation. Ooh Yeah!!!! 9/27/2018

        Dim seqWAT_max As Double
        Dim seqBEN_max As Double

        Dim seqWAT() As Double = New Double(DAYS) {}
        Dim seqBEN() As Double = New Double(DAYS) {}
        Dim seqChronic() As Double

        Dim SOL As Double
        Dim blnSolExceed As Boolean = False

        For iDeg = 0 To nDeg

            DWA = "                  "
            EECfile.WriteLine(DWA & CHEMNAMEs(iDeg))
            EECfile.WriteLine(DWA & "---------------")

            For iDay = 1 To DAYS
                seqWAT(iDay) = CONC(iDeg, iDay, 0)
                seqBEN(iDay) = CONC(iDeg, iDay, 1)
            Next iDay

            seqWAT_max = STAT_1in10year(seqWAT, "max")
            seqBEN_max = STAT_1in10year(seqBEN, "max")


            SOL = PROPD(iDeg, colSOL) * 1000

            ' Solubility is scaled by 1000 before comparing with the ppb peaks. An exceedance by
            ' any chemical triggers the single warning at the end.
            If seqWAT_max > SOL Or seqBEN_max > SOL Then blnSolExceed = True

            ' The BLM path writes only the peaks, with no period list and no sediment conversion.
            If ChkBLM.Checked = True Then
                DWA = FDstr(FLuo(seqWAT_max), 15) & " | daily peak, water column (ppb)"
                EECfile.WriteLine(DWA)

                DWA = FDstr(FLuo(seqBEN_max), 15) & " | daily peak, pore water (ppb)"
                EECfile.WriteLine(DWA)

            Else

                'For nDeg >0, all stat_1in10years except ave should have been handled by stat_chronic on 1benthics

                If UsePattern = 20 Then
                    DWA = FDstr(FLuo(seqWAT_max), 15) & " | daily average, water column (ppb)"
                    EECfile.WriteLine(DWA)

                    DWA = FDstr(FLuo(seqBEN_max), 15) & " | daily average, pore water (ppb)"
                    EECfile.WriteLine(DWA)

                Else
                    Dim SFC1 As Single = PROPD(iDeg, colSCF)
                    For Each strMA In strMAs
                        nMADays = CInt(strMA)

                        ' The 1-day entry reuses seqWAT_max and seqBEN_max as they stand. They
                        ' hold the daily peaks only while 1 comes before every other period in the
                        ' list.
                        If nMADays = 1 Then
                            strMA = "daily average"
                        ElseIf nMADays = 365 Then
                            seqWAT_max = STAT_1in10year(seqWAT, "ave")
                            seqBEN_max = STAT_1in10year(seqBEN, "ave")
                            strMA = "annual average"
                        ElseIf nMADays = -1 Then
                            seqWAT_max = STAT_maxminave(seqWAT, "ave", DAYS)
                            seqBEN_max = STAT_maxminave(seqBEN, "ave", DAYS)
                            strMA = "overall average"
                        Else
                            ' Any other period takes N-day rolling values from STAT_Chronic and
                            ' then their 1-in-10-year peak.
                            seqChronic = STAT_Chronic(seqWAT, DAYS, nMADays)
                            seqWAT_max = STAT_1in10year(seqChronic, "max")
                            seqChronic = STAT_Chronic(seqBEN, DAYS, nMADays)
                            seqBEN_max = STAT_1in10year(seqChronic, "max")
                            strMA = nMADays & "-day average"
                        End If

                        DWA = FDstr(FLuo(seqWAT_max), 15) & " | " & strMA & ", water column (ppb)"
                        EECfile.WriteLine(DWA)
                        ' Drinking-water output stops at the water column line for each period.
                        If blnDWA = True Then Continue For
                        DWA = FDstr(FLuo(seqBEN_max), 15) & " | " & strMA & ", pore water (ppb)"
                        EECfile.WriteLine(DWA)
                        ' Sediment equals pore water times the conversion factor: 2 ppb with a
                        ' factor of 3.5 gives 7 μg/kg.
                        DWA = FDstr(FLuo(seqBEN_max * SFC1), 15) & " | " & strMA & ", sediment (μg/kg[dw])"
                        EECfile.WriteLine(DWA)


                    Next strMA
                    DWA = FDstr(FLuo(SFC1), 15) & " | Benthic Conversion Factor, pore water (ppb) to sediment (μg/kg[dw])"
                    EECfile.WriteLine(DWA)
                    EECfile.WriteLine()
                End If 'if UsePattern=20
            End If 'if ChkBLM.Checked
        Next iDeg

        If blnSolExceed = True Then
            EECfile.WriteLine("Warning: EEC exceeds the water solubility!")
        End If

        EECfile.Close()
    End Sub

    ''' <summary>
    ''' Writes strVar_daily.txt with two 20-character columns per chemical, parent first and then
    ''' degradates 1 to nDeg, one row per day.
    ''' </summary>
    Private Sub PrintDailyEEC(ByVal CONC As Double(,,), ByVal strVar As String)
        Dim DWA As String
        DWA = APPPath & strVar & "_daily.txt"
        ' The old file is removed before the pattern-20 exit, so that pattern leaves no daily
        ' file.
        If File.Exists(DWA) = True Then File.Delete(DWA)
        If UsePattern = 20 Then Exit Sub

        Dim EECfile As StreamWriter
        EECfile = New StreamWriter(DWA, False)


        DWA = FDstr(strVar & "_wat_Parent", 20) & FDstr(strVar & "_ben_Parent", 20)
        For iDeg As Integer = 1 To nDeg
            DWA &= FDstr(strVar & "_wat_Degradate" & iDeg, 20) & FDstr(strVar & "_ben_Degradate" & iDeg, 20)
        Next
        EECfile.WriteLine(DWA)

        For iDay As Integer = 1 To DAYS
            ' In VB, concatenating onto Nothing behaves like concatenating onto an empty string.
            DWA = Nothing

            For iDeg As Integer = 0 To nDeg
                DWA &= FS(CONC(iDeg, iDay, 0), 20, 2, 2, False) & FS(CONC(iDeg, iDay, 1), 20, 2, 2, False)
            Next iDeg
            EECfile.WriteLine(DWA)
        Next iDay

        EECfile.Close()
    End Sub

    ''' <summary>
    ''' Returns 1 once every chemical is read, and -1 on missing data or when the user chooses to
    ''' stop. After -1, PROPD rows for later chemicals stay zero.
    ''' </summary>
    Private Function FillPROP() As Integer
        '*** Purpose: read parameter values from database for parent and all degradates and fill in array PROPD()
        '*** Output: Array PROPD() 
        'Adding VOC modeling based on the In-House VOC modeling flowchart 8/16/2013
        'Also add benthic region considerations in the changes
        '----------------------------------------------------------------
        ReDim PROPD(nDeg, nPROPinDB + nPROPaux)
        Dim PROP() As Single, strChem, strLINE As String
        Dim ic, j As Integer
        Dim SS As Single
        'This section was modifyed on 11/29/2005 for VOC modeling.  


        '--------------------------------------------------------------
        '11/29/2005: Henry's estimation was modified by adding vapor presure and molecular weight


        'REDIM variables for binary_searched properties.
        ReDim RQ(nDeg, 2)
        Dim x, y As Single

        '11/29/2005: Chamge structure - do parent first.
        'ic is the chemical index.
        'PROPD(ic,) array will store PROPs for parent and degradates.
        For ic = 0 To nDeg
            strChem = CHEMNAMEs(ic)
            PROP = GetPROP(strChem, ic)
            If PROP Is Nothing Then
                Return -1
            Else
                '---Give PROP, binary_search for strChem, 
                'populate the PROP() elements from the database.
            End If

            'Requirements for degradates' PROPs
            'Condition: sum of the DKW and DKF for each degradate > 0
            'If this condition is not met in PROPs, program will stop and ask user to chek input data.
            'Since checking input data for the degradate that is missing molar formation fractions
            'will present in the current data editor is parent data, it is very likely the user will be confused.


            If ic = 0 Then 'save these properties for the parent only
                SOL = PROP(colSOL)
                KOC = PROP(colKOC)
                HYDRO = PROP(colHYDRO)
                AERO = PROP(colAERO)
                ANAER = PROP(colANAER)
                FD = PROP(colFD)
                AERO_W = PROP(colAERO_W)
                ANAER_W = PROP(colANAER_W)
                MWT = PROP(colMWT)
                VP = PROP(colVP)
                AQPHOT = PROP(colAQPHOT)
                SPHOT = PROP(colSPHOT)

                ' With Kd selected, the parent's water KOC becomes Kd over the sediment carbon
                ' fraction: Kd 50 and focSED 0.05 give 1000.
                KOCwater = KOC
                If chkKD.Checked = True Then KOCwater = KDwater / focSED
            Else
                SS = 0
                For j = colDKW To colDKF
                    ' BIG marks an empty field, and a formation fraction treats it as 0. The loop
                    ' relies on colDKW to colDKF being consecutive columns.
                    If PROP(j) = BIG Then PROP(j) = 0
                    SS += PROP(j)
                Next
                If SS = 0 Then
                    strLINE = "Data missing: molar formation fraction(s) for " & strChem & vbCr & vbCr
                    strLINE &= "At least one non-zero DK value is required for degradate evaluation. Please check input data for this degradate (NOT the parent data showing in the current data editor) and try again."
                    MsgBox(strLINE, MsgBoxStyle.Critical)
                    Return -1
                End If
                'MNTKOC and MNTSOL are no longer mentioned in PREM6.
                If PROP(colSOL) = BIG Then PROP(colSOL) = SOL
            End If


            '********************************************************************************************
            '********************************************************************************************
            'Water column
            x = PROP(colKOC)
            If ic = 0 And chkKD.Checked = True Then x = KOCwater
            Dim y1 As Single = PROP(colTOXSED_UNIT)
            ' A partition value above 1000 turns on sediment reporting. In that case a missing
            ' TOXSED needs the user's decision below.
            If x > 1000 Then blnSEDReporting = True
            If PROP(colTOXSED) = BIG Then
                'This is required per an email note on 9/16/2014.
                'This field will be plugged into DB based on the input value. 
                'If entered in ug/kg(dw), it will be saved as ppm in DB.
                'If entered in ppb, it will be saved as ppb in DB
                'however, ppb db field is one decimal formated; some entered value may be truncated.
                'Using ug/kg (dw) is highly recommended. Another way is using eng notation; we probably
                'need to do file enginering.

                PROP(colTOXSED) = PROP(colTOX)
                ' The fallback copies TOX first, so the original recorded here is the water value,
                ' and its unit is stored as 0.
                PROPD(ic, colTOXSED_ORIGINAL) = PROP(colTOXSED)
                PROP(colTOXSED_UNIT) = 0 'This will show the blank in the data entry form.
                If x > 1000 Then
                    strLINE = "Data missing: sediment toxicity (TOXSED) for " & strChem & vbCr & vbCr
                    strLINE &= "[Yes] to estimate sediment toxicity based on water toxicity." & vbCr
                    strLINE &= "[No] to return to the program and input the data."
                    ' Either answer sets blnSedToxEstimate; only No stops the read with -1.
                    If MsgBox(strLINE, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        blnSEDReporting = True
                        blnSedToxEstimate = True
                    Else
                        'blnSedToxEstimate will be used for generating batchfiles.txt to communicate with the scen. generator.
                        blnSedToxEstimate = True
                        Return -1
                    End If
                End If

            Else 'Sediment toxicity input
                blnSEDReporting = True
                PROPD(ic, colTOXSED_ORIGINAL) = PROP(colTOXSED)
                ' y1 was read before any unit reset, so it is the unit as entered. Case 1 moves
                ' dry-weight toxicity to pore water: 100 μg/kg with focSED 0.05 and x 1000 gives
                ' 2. Case 3 gives 100 × 1000 / 1000 = 100. Case 2 and any other unit keep the
                ' value.
                Select Case y1
                    Case 1 'ug/kg dw
                        PROP(colTOXSED) = PROP(colTOXSED) / focSED / x
                        'If Kd is not used then X will be the Koc.
                        'If Kd is used then x=Kd/focsed
                        'Benthic Kd was calculated from Koc using benthic
                        'organic carbon fration of 4.5% (wavg value for
                        'US lentic systems reported by Doll et al 1993)
                        'this value will be changed to 5% benthic OC fraction
                    Case 2 'ppb in pore water
                    Case 3 '(ug/kg wet weight)
                        PROP(colTOXSED) = PROP(colTOXSED) * 1000 / x
                End Select
            End If
            '********************************************************************************************
            '********************************************************************************************
            For j = 1 To nPROPinDB
                ' Only database columns 1 to nPROPinDB are copied; the auxiliary columns above
                ' them are filled below.
                PROPD(ic, j) = PROP(j)
            Next

            ' These resets let the defaults below apply unless the parent's form fields supply
            ' values.
            PROPD(ic, colHENRY) = BIG
            PROPD(ic, colHEATHenry) = BIG
            PROPD(ic, colDAIR) = 0

            'Calculate Henry's constant for parent
            If ic = 0 Then
                If TxtHENRY.Text <> Nothing Then
                    ' The text is converted implicitly before scaling by 40.87, and non-numeric
                    ' text throws.
                    y = CSng(TxtHENRY.Text * 40.87)
                    PROPD(ic, colHENRY) = y
                End If
                If TxtHEATHenry.Text <> Nothing Then
                    PROPD(ic, colHEATHenry) = CSng(TxtHEATHenry.Text)
                End If
                If TxtDENSITY.Text <> Nothing Then
                    y = CSng(TxtDENSITY.Text)
                    PROPD(ic, colDENSITY) = y
                    'DAIR below divided by 1000 to change from cm2/sec to m2/sec for later computations
                    PROPD(ic, colDAIR) = CSng(1847000 * (1 / MWT + 1 / 29) ^ 0.5 / (2.719 + (MWT / y) ^ (1 / 3)) ^ 2)
                End If
            End If

            ' Addition for subsequent parent review VOC considerations 9/10/2015 
            If ic = 0 And VP > 3.5 Then
                ' A BIG in any of the three means it was not entered. Answering No continues with
                ' the defaults computed below.
                If PROPD(ic, colHENRY) = BIG Or PROPD(ic, colHEATHenry) = BIG Or PROPD(ic, colDENSITY) = BIG Then
                    strLINE = "The parent AI is considered as a volatile compound. "
                    strLINE &= "VOC modeling is suggested with additional chemical properties (Henry’s Law Constant, Heat of Henry, and density)." & vbCr & vbCr
                    strLINE &= "[Yes] to exit and refine model inputs;" & vbCr
                    strLINE &= "[No] to continue with existing inputs."
                    If MsgBox(strLINE, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Return -1

                End If
            End If
            ' Degradates always take this default, because only the parent reads the form. VP 1,
            ' MWT 200 and SOL 100 give about 0.108.
            If PROPD(ic, colHENRY) = BIG Then
                'Default is calculated using VP and MWT. 
                x = PROPD(ic, colVP) * PROPD(ic, colMWT) / 760 / PROPD(ic, colSOL) / 0.0000821 / 298
                PROPD(ic, colHENRY) = CSng(x)
            End If
            If PROPD(ic, colHEATHenry) = BIG Then
                PROPD(ic, colHEATHenry) = 59000 '(J/m ole Kelvin)
            End If
        Next ic

        Return 1
    End Function

    Private Function VOCoptions(ByVal iDeg As Integer) As Integer
        Return 1
    End Function

    Private Sub BtnAddDeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDeg.Click 'Open a form for users to enter or change deg data
        FrmDegradates.LoadDegradate2(dbase)
    End Sub

#End Region

#Region "others"
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        METadj2()
    End Sub

    Private Sub BtnEditReceivingWater_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditReceivingWater.Click
        SysFun.blnDialogNormalClose = False
        FrmReceivingWater.LoadScenario(dbase, cbxReceivingWaterScenario.SelectedItem.ToString, cbxReceivingWaterScenario)
    End Sub

    ''' <summary>
    ''' Runs VVWM, reads its daily parent and degradate values, and rewrites PRZM5.ZTS in place.
    ''' Only fields 4 to 8 change, and only on days that have runoff.
    ''' </summary>
    Private Sub PONDMOD_VVWM_BK(ByVal curScenario As String, ByVal PRZMMetFileTemp As String, ByVal UseRateAdj As Single, ByVal AppData(,) As Single, ByVal iDeg As Integer)
        'Apply the transformation ratios to the BK ANNUAL RESULTS file(s). 
        '*** Run VVWM.exe once for parent and for each degradate (if any), for the VFS (assuming no degradation in the VFS)
        Dim vvwmFile As String = BINPath & "VVWM_" & CHEMNAME_P & UsePattern
        VVWM_Run(curScenario, PRZMMetFile, UseRateAdj, AppData, iDeg, vvwmFile)

        Dim strRawBuffer As String
        Dim strsplitPRZM() As String
        Dim strsplitVVWM() As String
        Dim textreader As System.IO.StreamReader

        '*** Calculate transformation ratios - VVWM 
        'assume BK_VFS contains 0 components 
        textreader = New StreamReader(BINPath & "PRZM5.ZTS")
        strRawBuffer = textreader.ReadToEnd
        textreader.Close()
        strsplitPRZM = Split(strRawBuffer, ControlChars.CrLf)

        textreader = New StreamReader(vvwmFile & "_Pday.txt")
        strRawBuffer = textreader.ReadToEnd
        textreader.Close()
        strsplitVVWM = Split(strRawBuffer, ControlChars.CrLf)

        Dim iDay As Integer

        '***Arrays for VVWM_PRZM components 1-Rtotal; 2 Qbe; 3-Qbl; 4-Runoff.
        Dim ratios(DAYS, 2) As Double
        For iDay = 1 To DAYS
            '*** Get VVWM output
            Dim C_VVWM() As String = strsplitVVWM(iDay + 5 - 1).Split(",", 1 + 2, StringSplitOptions.RemoveEmptyEntries)
            ratios(iDay, 1) = CDbl(C_VVWM(1))
        Next iDay

        ' Without degradates ratios(.., 2) stays 0, so Qbl and its load are written as 0.
        If nDeg > 0 Then

            textreader = New StreamReader(vvwmFile & "_Dday.txt")
            strRawBuffer = textreader.ReadToEnd
            textreader.Close()
            strsplitVVWM = Split(strRawBuffer, ControlChars.CrLf)
            For iDay = 1 To DAYS
                ' The degradate file is split on spaces, while the parent file is split on commas.
                Dim C_VVWM() As String = strsplitVVWM(iDay + 5 - 1).Split(" ", 1 + 2, StringSplitOptions.RemoveEmptyEntries)
                ratios(iDay, 2) = CDbl(C_VVWM(1))
            Next iDay
        End If

        Dim Area, slope, susConc As Single

        Dim dbCommand As String = "PARAMETERS [pScenario] Text ( 255 ); select * from receivingwater where scenarioname = [pScenario]"

        Dim rs As DAO.Recordset
        Dim qdf As DAO.QueryDef = dbase.CreateQueryDef("", dbCommand)
        ' A sediment-basin scenario must be selected; otherwise SelectedItem is Nothing.
        qdf.Parameters("pScenario").Value = cbxSedimentBasinScenario.SelectedItem.ToString

        rs = qdf.OpenRecordset()

        Area = CSng(rs.Fields("area").Value)
        slope = CSng(rs.Fields("FROC1").Value)
        susConc = CSng(rs.Fields("SUSED").Value)
        rs.Close()
        qdf.Close()

        Dim tmpLs() As String

        Dim Qbe, Qbl, RunoffVol2Pond, RunoffMass2Pond, Qbe_load, Qbl_load As Double
        For iDay = 1 To DAYS
            '*** Get PRZM output
            tmpLs = strsplitPRZM(iDay + 3 - 1).Split(" ", 3 + 5 + 1, StringSplitOptions.RemoveEmptyEntries)
            RunoffVol2Pond = CDbl(tmpLs(3))
            ' A day with runoff of 0.00001 or less keeps its original line.
            If RunoffVol2Pond * 10 <= 0.0001 Then Continue For
            '*** Vol * conc. 
            RunoffMass2Pond = RunoffVol2Pond / 100 * Area * (susConc / 1000000)

            '*** Conc * area * depth * slope
            Qbe = RunoffVol2Pond / 100 * Area * (ratios(iDay, 1) * 1000) / (AFIELD * 10000 * 10000)
            Qbl = RunoffVol2Pond / 100 * Area * (ratios(iDay, 2) * 1000) / (AFIELD * 10000 * 10000)

            Qbe_load = Qbe * (susConc / 1000000.0) * (KOC * slope)
            Qbl_load = Qbl * (susConc / 1000000.0) * (PROPD(iDeg, colKOC) * slope)

            tmpLs(1) = FDstr(tmpLs(1), 3)
            tmpLs(2) = FDstr(tmpLs(2), 3)
            tmpLs(3) = FDstr(tmpLs(3), 20)

            tmpLs(4) = FS(RunoffMass2Pond, 14, 4, 3, True)
            tmpLs(5) = FS(Qbe, 14, 4, 3, True)
            tmpLs(6) = FS(Qbe_load, 14, 4, 3, True)
            tmpLs(7) = FS(Qbl, 14, 4, 3, True)
            tmpLs(8) = FS(Qbl_load, 14, 4, 3, True)
            ' Fields are rejoined with no separator, so the widths set above are all that keeps
            ' the columns apart.
            strsplitPRZM(iDay + 3 - 1) = Join(tmpLs, Nothing)


        Next iDay

        strRawBuffer = Join(strsplitPRZM, ControlChars.CrLf)

        Dim textwriter As StreamWriter
        ' The input file is overwritten, so later steps read the rewritten values.
        textwriter = New StreamWriter(BINPath & "PRZM5.ZTS", False)
        textwriter.Write(strRawBuffer)
        textwriter.Close()


    End Sub

#End Region

#Region "Form Manu Items"

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
#End Region


    ''' <summary>
    ''' After Clear nothing is selected, so if no item matches pName the list is left with no
    ''' selection.
    ''' </summary>
    Public Sub UpdateAIList(ByVal pName As String)
        cbxChemname.Items.Clear()
        cbxChemname.Items.Add("Add a new chemical...")
        FillComboBoxFromDAO(cbxChemname, dbase, "chemprop", "CHEMNAME", "order by CHEMNAME asc")

        ' Nothing and an empty string both skip the search.
        If pName <> Nothing Then
            Dim i As Integer
            For i = 0 To cbxChemname.Items.Count - 1
                If pName = cbxChemname.Items(i).ToString Then
                    cbxChemname.SelectedIndex = i
                    Exit For
                End If
            Next

        End If

    End Sub

    Private Sub PREM_Ini(ByVal blnRefreshForms As Boolean, ByVal blnZeroData As Boolean)

        If blnRefreshForms = True Then
            chkPRZMdefault.Checked = True
            obnResidential.Checked = True
            cbxApplicationMethod.SelectedIndex = -1

            txtWGround.Text = "0"
            txtWWall.Text = "0"

            chkKD.Checked = False
            chkKdIMP.Checked = False
            ChkBLM.Checked = False

            TxtSMILES.Text = Nothing
            TxtHENRY.Text = Nothing
            TxtLogKow.Text = Nothing
            TxtHEATHenry.Text = Nothing
            TxtDENSITY.Text = Nothing

            txtf3_DtD.Text = Nothing
            chkDegEval.Checked = False
        End If

        If blnZeroData = True Then
            SMILES = Nothing
            UseInterval_YEAR = 1

            ' These boxes are reset only while GrpBMP4Ag is disabled.
            If GrpBMP4Ag.Enabled = False Then
                ChkAppTiming.Checked = False
                chkModifyPTA.Checked = False
                Chk2CropCycle.Checked = False
                chkUseInterval_YEAR.Checked = False
                chkVFS.Checked = False
            End If

            If reportID2 > 0 Then
                ' GetProcessById throws when the process has already exited; the empty Catch lets
                ' the reset go on.
                Try
                    Process.GetProcessById(reportID2).Kill()
                Catch ex As Exception
                End Try
            End If

            reportID2 = Nothing
            RECOMID(1) = Nothing
            RECOMID(2) = Nothing

            ' Only column 2 of rows 1 to 5 is cleared.
            For ia As Integer = 1 To 5
                INDICATOR(ia, 2) = Nothing
            Next

            blnSedToxEstimate = False
            blnSEDReporting = False
            blnRQModeling = False

            ' Assigning Nothing sets nDeg to 0.
            nDeg = Nothing
        End If



    End Sub

    Private Sub BtnOpenChannel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOpenChannel.Click
        OpenChannel.SalinasVTest()
    End Sub


#Region "parked"
    Private Sub VersionControl()
        Dim versionCode As String = "\\fileserver.example\SurfaceWater\Registration_Evaluation\VersionControl.txt"
        If My.Computer.FileSystem.FileExists(versionCode) = False Then
            Dim msgLine As String = "Cannot find the file VersionControl.txt. "
            msgLine &= "This is normal if the model is executed outside of JALNEVIK. "
            msgLine &= "Otherwise, please report the issue to model developers." & vbCr & vbCr
            msgLine &= "The program will continue."
            MsgBox(msgLine)
            Exit Sub
        End If

        Dim versionFile As StreamReader = New StreamReader(versionCode)
        Dim Line1 As String
        Dim line2, Line3 As String
        ' The fourth line holds the version number and the fifth the download location; the first
        ' three are read only to skip them.
        Line1 = versionFile.ReadLine
        line2 = versionFile.ReadLine
        Line3 = versionFile.ReadLine
        Line1 = versionFile.ReadLine
        'Version
        If CSng(Line1) > CDbl(Me.Version) Then
            Line1 = versionFile.ReadLine
            MsgBox("A newer version of the program is avaialable." & Chr(13) &
                   "Please download the new program and data from:" & Chr(13) &
                    Line1 & Chr(13) & Chr(13) & "The program will exit.", MsgBoxStyle.Exclamation)
            ' Process.Start passes the fifth line to the shell, which opens it with its associated
            ' program.
            Process.Start(Line1)
        Else
            MsgBox("You are using the latest version.")
        End If

        versionFile.Close()
        versionFile = Nothing 'clean up memory

    End Sub

#End Region

End Class
