' Builds the PRZM5 input file przm5.inp for one run by reading a scenario file line by line and
' rewriting its values, together with form settings and chemical property tables, as numbered
' PRZM5 records. The reader and writer move forward together, and scenario lines are consumed
' strictly by position. Each ReadLine and each skip loop must therefore match the scenario layout,
' or every later value shifts. Some parsed values are also stored in form-level fields (crop
' dates, slope, first-horizon soil values, sand and clay). Application records go to
' WritePRZMINP_C2 or WritePRZMINP_C2_4RainLimit, which write into the same open writer between
' records C1 and C3.
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


#Region " Code Added for PREM "


    ''' <summary>
    ''' strScenario is a file name resolved against SysFun.BINPath. AppData and UseRateAdj are only
    ''' passed through to the C2 writers. iDeg selects the PROPD row of a second chemical, and 0
    ''' means none. blnVFS adds a seventh output series.
    ''' </summary>
    Private Sub WritePRZMINP508(strScenario As String, PRZMMetFileTemp As String, UseRateAdj As Single, AppData(,) As Single, iDeg As Integer, Optional blnVFS As Boolean = False)

        Dim i As Integer
        Dim datainput As String
        Dim sData() As String
        Dim HDEP As Single
        Dim HCV As Single
        Dim HFLG As Single
        Dim HCDP As Single
        Dim PFLAG As Integer
        Dim iMaxN As Integer
        Dim IR_DEP As Single
        Dim IR_END As Single
        Dim IRDY As Single
        Dim iReg As Integer
        Dim ierod As Integer
        Dim NHL As Integer
        Dim NCH As Integer
        Dim NumHor As Integer
        Dim NCHEM As Integer
        Dim napper As Integer
        Dim irflag As Integer
        Dim tempflag As Boolean
        Dim NumOut As Integer
        Dim pfac As Single, sfac As Single, anetd As Single
        Dim uslek As Single
        Dim uslels As Single
        Dim uslep As Single

        ' Arrays are indexed from 1, so index 0 is unused. This limits a scenario to 7 soil
        ' horizons and 52 hydrology changes before an index goes out of range.
        Dim Thk(7) As Integer
        Dim ICPDAY(52) As Integer
        Dim ICPPD(52) As Integer
        Dim BD(7) As Single
        Dim WP(7) As Single
        Dim FC(7) As Single
        Dim OM(7) As Single
        Dim WPO(7) As Single
        Dim CNC(52) As Single
        Dim CNCN2(52) As Single
        Dim WTHC(52) As Single

        Dim SOLP As Single
        Dim KOC1 As Single
        Dim KHYD As Single
        Dim saero As Single
        Dim Waero As Single
        Dim Wanaer As Single
        Dim VP As Single
        Dim AP As Single
        Dim WTMp As Single
        Dim sphotp As Single
        Dim sDKW As Single
        Dim sDKD As Single
        Dim sDKP As Single
        Dim sDKH As Single
        Dim sDKS As Single
        Dim sDKF As Single

        Dim sw As IO.StreamWriter = Nothing
        Dim sr As IO.StreamReader

        ' Second-chemical properties come from PROPD row iDeg. When iDeg is 0 they all stay 0, and
        ' later records write them only if NCHEM > 1, except sDKS in C9 and WTMp in U2.
        If iDeg > 0 Then
            SOLP = PROPD(iDeg, colSOL)
            KOC1 = PROPD(iDeg, colKOC)
            KHYD = PROPD(iDeg, colHYDRO)
            saero = PROPD(iDeg, colAERO)
            Waero = PROPD(iDeg, colAERO_W)
            Wanaer = PROPD(iDeg, colANAER_W)
            WTMp = PROPD(iDeg, colMWT)
            VP = PROPD(iDeg, colVP)
            AP = PROPD(iDeg, colAQPHOT)
            sphotp = PROPD(iDeg, colSPHOT)
            sDKW = PROPD(iDeg, colDKW)
            sDKD = PROPD(iDeg, colDKD)
            sDKP = PROPD(iDeg, colDKP)
            sDKH = PROPD(iDeg, colDKH)
            sDKS = PROPD(iDeg, colDKS)
            sDKF = PROPD(iDeg, colDKF)

        End If

        ' healf and halpha are the half-lives turned into the rates of record C8. The impervious
        ' scenario uses the SPHOT pair and every other scenario uses the AERO pair.
        Dim healf As Single = AERO
        Dim halpha As Single = saero
        If strScenario = "CAImperviousRLF.scn" Then
            healf = SPHOT
            halpha = sphotp
        End If

        ' The reader is opened before Try, so if it fails to open, nothing is created and the
        ' Finally block is never reached.
        sr = New IO.StreamReader(SysFun.BINPath & strScenario)
        Try
        sw = New IO.StreamWriter(SysFun.BINPath & "przm5.inp", False)

        '/ --- Records 3-73 ------------------------------------------------------------
        sw.WriteLine("***  " & Now)
        ' A timestamp line and the scenario name head the file as comments.
        sw.WriteLine("*** " & strScenario)

        '*Record 0:
        sr.ReadLine()    '"*RECORD A1: WEATHER FILE NAME"

        '*** And Weather File FileName
        sr.ReadLine()
        sw.WriteLine("***Record A1: Weather File")
        sw.WriteLine(PRZMMetFileTemp)

        sw.WriteLine("***Record A2: PRZM5 Time Series Output File")
        sw.WriteLine("PRZM5.ZTS")

        sw.WriteLine("***Record A3: PRZM5 Advanced Options")
        sw.WriteLine("False,True,True,False,False,1,True")

        sr.ReadLine()
        sr.ReadLine()      '   FIPS CODE
        ' Skips 23 scenario lines (5 through 27 inclusive) that this writer does not use.
        For i = 5 To 27
            sr.ReadLine()
        Next i

        '************** CALENDAR DATES *****************************************
        EMD = sr.ReadLine
        EMM = sr.ReadLine
        MAD = sr.ReadLine
        MAM = sr.ReadLine
        HAD = sr.ReadLine
        HAM = sr.ReadLine

        'Record 5:
        datainput = sr.ReadLine
        ' One comma-separated line gives HDEP and HFLG. The string-to-number conversions are
        ' implicit and follow the current culture.
        sData = datainput.Split(",")
        HDEP = sData(0)
        HFLG = sData(1)

        'Record 6:
        HCV = sr.ReadLine
        HCDP = sr.ReadLine
        PFLAG = sr.ReadLine

        pfac = sr.ReadLine
        sfac = sr.ReadLine
        anetd = sr.ReadLine

        'Record 7:
        sw.WriteLine("***Record 1: pfac, sfac, anetd")
        sw.WriteLine(pfac & ", " & sfac & ", " & anetd)

        ' A scenario code of 1 or 2 is remapped to 3 or 4 before it is written as the irrigation
        ' type in record 9. Any other value passes through unchanged.
        iMaxN = sr.ReadLine
        If iMaxN = 1 Then iMaxN = 3
        If iMaxN = 2 Then iMaxN = 4

        If iMaxN > 0 Then
            IR_DEP = sr.ReadLine
            IR_END = sr.ReadLine
            IRDY = sr.ReadLine
        Else
            ' Without irrigation, the three irrigation lines are still read, so the reader stays
            ' aligned for the USLE values that follow.
            For i = 42 To 44
                sr.ReadLine()
            Next
        End If

        'Record 8:
        '************** RECORD 10 - Pesticide Transport Properties ***************************
        '     FIELD 1:  uslek  - USLE erosion coefficient
        '     FIELD 2:  uslels - USLE topographic factor
        '     FIELD 3:  uslep  - USLE practice factor
        '************************************************************************

        uslek = sr.ReadLine
        uslels = sr.ReadLine
        uslep = sr.ReadLine

        '     FIELD 4:   ISLREG  - FIELD SHAPE
        '*-------------------------------------------------------------------
        iReg = sr.ReadLine
        '     FIELD 5:   SLope ----------------- ISLOPE   (decimal percent)
        '*-------------------------------------------------------------------

        SLP = sr.ReadLine
        sr.ReadLine()  'crp

        'Record 9:
        sw.WriteLine("***Record 2: Erosion Flag 4 = MUSS, 3= MUST, 1= MUSLE ")
        ' Erosion method 4 is fixed here, and the scenario supplies no choice.
        ierod = 4
        sw.WriteLine(ierod)

        'Record 10:
        sw.WriteLine("***Record 3: uslek, uslels, uslep, FieldSize, ireg, slope, hydraul length")
        sw.WriteLine(uslek & ", " & uslels & ", " & uslep & ", " & AFIELD & ", " & iReg & ", " & SLP & ", " & FHL)

        'Record 11:
        '  SOIL THICKNESS FOR EACH HORIZON (CM)
        '  SOIL BULK DENSITY FOR EACH HORIZON (GRAMS PER C. C.)
        '  SOIL FIELD CAPACITY FOR EACH HORIZON (ML/ML SOIL)
        '  SOIL WILTING POINT FOR EACH HORIZON (ML/ML SOIL)
        '  PERCENT ORGANIC CARBON

        'Record 12:
        NHL = sr.ReadLine

        ' Each soil property line holds one comma-separated value per horizon. Only the first NHL
        ' fields are used, and fewer than NHL fields raises an index error.
        datainput = sr.ReadLine
        sData = datainput.Split(",")
        Dim sandtemp As Integer, claytemp As Integer
        For i = 1 To NHL
            Thk(i) = sData(i - 1)
        Next i

        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NHL
            BD(i) = sData(i - 1)
        Next i

        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NHL
            FC(i) = sData(i - 1)
        Next i

        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NHL
            WP(i) = sData(i - 1)
        Next i

        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NHL
            OM(i) = sData(i - 1)
        Next i

        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NHL
            WPO(i) = sData(i - 1)
        Next i

        ' First-horizon values are copied to form-level fields for use outside this method.
        FC1 = FC(1)
        WP1 = WP(1)
        BD1 = BD(1)

        'Soil Temp
        For i = 58 To 62
            sr.ReadLine()
        Next i

        'Record 13:
        NCH = sr.ReadLine
        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NCH
            ICPDAY(i) = sData(i - 1)
        Next i

        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NCH
            ICPPD(i) = sData(i - 1)
        Next i

        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NCH
            WTHC(i) = sData(i - 1)
        Next i

        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NCH
            CNC(i) = sData(i - 1)
        Next i
        datainput = sr.ReadLine
        sData = datainput.Split(",")
        For i = 1 To NCH
            CNCN2(i) = sData(i - 1)
        Next i

        ' The cover-crop option replaces every scenario value with fixed ones. This includes
        ' WTHC(1), which also sets the rain limit in record C1.
        If chkCoverCrop.Checked Then
            For i = 1 To NCH
                WTHC(i) = 83
                CNC(i) = 0.001
                CNCN2(i) = 0.11
            Next i
        End If

        'Record 14:
        sw.WriteLine("***Record 4 Number of hydro-event changes")
        sw.WriteLine(NCH & ", 0")

        sw.WriteLine("***Record 5 Day, Month, Year, C, n, CN")
        For i = 1 To NCH
            ' The year field is left blank and WTHC fills the CN column, so each line reads day,
            ' month, blank year, C, n, CN.
            datainput = SysFun.FDstr(ICPDAY(i), 2, True, " ") & ","
            datainput = datainput & SysFun.FDstr(ICPPD(i), 2, True, " ") & ",    ,"
            datainput = datainput & CNC(i) & "," & CNCN2(i) & ", " & WTHC(i)
            sw.WriteLine(datainput)
        Next i

        sw.WriteLine("***Record 6: Number of crop periods that follow")

        ' Thirty crop periods are written, or sixty when the second crop cycle is on. This count
        ' must equal the lines written below.
        napper = 30
        If Chk2CropCycle.Checked Then napper = 60
        sw.WriteLine(napper)
        sw.WriteLine("***Record 7: Emergence (d/m/y), Maturity (d/m/y), Harvest (d/m/y), depth (cm), cover, height(cm), holdup (cm), post-harvest disposition")

        '*** Set JD of planting to be the same for 30 cycles
        Dim dt1 As New Date(1961, EMM, EMD)
        Dim dt2 As New Date(1961, MAM, MAD)
        If dt2 < dt1 Then dt2 = dt2.AddYears(1)

        Dim dt3 As New Date(1961, HAM, HAD)
        If dt3 < dt1 Then dt3 = dt3.AddYears(1)


        ' The same season repeats for 30 consecutive years, 1961 through 1990. HCV is divided by
        ' 100 so it is written as a fraction.
        For n = 1 To 30
            datainput = dt1.AddYears(n - 1).Day & "," & dt1.AddYears(n - 1).Month & "," & dt1.AddYears(n - 1).Year & ", "
            datainput = datainput & dt2.AddYears(n - 1).Day & "," & dt2.AddYears(n - 1).Month & "," & dt2.AddYears(n - 1).Year & ", "
            datainput = datainput & dt3.AddYears(n - 1).Day & "," & dt3.AddYears(n - 1).Month & "," & dt3.AddYears(n - 1).Year & ", "
            datainput = datainput & HDEP & ", " & HCV / 100 & ", " & HFLG & ", " & HCDP & ", " & PFLAG
            sw.WriteLine(datainput)
        Next n

        If Chk2CropCycle.Checked Then
            ' The second cycle shifts all three dates by days_cropseason and repeats another 30
            ' years, which brings the total to the 60 periods declared above.
            dt1 = dt1.AddDays(days_cropseason)
            dt2 = dt2.AddDays(days_cropseason)
            dt3 = dt3.AddDays(days_cropseason)

            For n = 1 To 30
                datainput = dt1.AddYears(n - 1).Day & "," & dt1.AddYears(n - 1).Month & "," & dt1.AddYears(n - 1).Year & ", "
                datainput = datainput & dt2.AddYears(n - 1).Day & "," & dt2.AddYears(n - 1).Month & "," & dt2.AddYears(n - 1).Year & ", "
                datainput = datainput & dt3.AddYears(n - 1).Day & "," & dt3.AddYears(n - 1).Month & "," & dt3.AddYears(n - 1).Year & ", "
                datainput = datainput & HDEP & ", " & HCV / 100 & ", " & HFLG & ", " & HCDP & ", " & PFLAG
                sw.WriteLine(datainput)
            Next n
        End If

        '************** RECORD 21 ******* *************************************
        'Record 22

        sw.WriteLine("***Record 8: irrflag, tempflag")
        irflag = 0
        ' Irrigation is switched on whenever the remapped scenario code is positive, and record 9
        ' is written only in that case.
        If iMaxN > 0 Then irflag = 2

        ' tempflag is fixed at False, so the temperature records below are never written by this
        ' method.
        tempflag = False
        sw.WriteLine(irflag & ", " & tempflag)

        'Record 23:
        If irflag > 0 Then
            sw.WriteLine("***Record 9")
            ' IRDY is multiplied by 24 before it is written.
            sw.WriteLine(iMaxN & ", " & IR_DEP & ", " & IR_END & ", " & IRDY * 24 & ", " & "False, 0.0")
        End If

        'Record 29:
        If tempflag = True Then
            sw.WriteLine("***Record 15: Albedo, reflectivity, wind height, soil boundary layer")
            sw.WriteLine("0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2, 0.97, 10.0, 5")
            sw.WriteLine("***Record 16 Lower Boundary Temperature for 12 months")
            sw.WriteLine("17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5")
            sw.WriteLine("***Record 17  Q10, Soil Ref Temperature")
            sw.WriteLine(" 2.00,20")
        End If

        '************** RECORD 34 ********* *************************************

        NumHor = 0
        sw.WriteLine("***Record 14: Number of horizons")
        sw.WriteLine(NHL)
        sw.WriteLine("*** Record 15")
        sw.WriteLine("*** #,thk, Del, Dsp,   bd,  W0,    FC,    WP,    oc, snd, cly,  tmp ")

        ' Columns follow the header: number, thickness, WPO, 0, bulk density, FC written twice (W0
        ' and FC), WP, OM, sand, clay and a fixed temperature of 17.5.
        For i = 1 To NHL
            datainput = i & ", " & Thk(i) & ", " & WPO(i) & ", " & NumHor & ", "
            datainput = datainput & BD(i) & ", " & FC(i) & ", " & FC(i) & ", " & WP(i) & ", " & OM(i) & ","
            Dim iSoil As Integer = -1 'LOaM
            ' Only horizon 1 uses the scenario soil class. Deeper horizons pass -1 and rely on FC
            ' and WP alone in AssignSoilProperty. Elements 4 and 5 of the result are taken as sand
            ' and clay.
            If i = 1 Then iSoil = SoilClass1
            Dim fResults() As Single = VFSlib.AssignSoilProperty(iSoil, FC(i), WP(i), False)
            sandtemp = CInt(fResults(4))
            claytemp = CInt(fResults(5))
            datainput = datainput & sandtemp & "," & claytemp & ",17.5"
            sw.WriteLine(datainput)
            'Mainform soildata
            If i = 1 Then
                SAND1 = sandtemp
                CLAY1 = claytemp
            End If
        Next i

        sw.WriteLine("*** Record 16, New Runoff Extraction Parameters: rDepth, rDecline, Bypass")
        ' The runoff extraction line is copied through from the scenario unchanged.
        datainput = sr.ReadLine
        sw.WriteLine(datainput)

        sw.WriteLine("*** Record 17: New Erosion Extraction Parameters: eDepth, eDecline")
        datainput = sr.ReadLine
        ' No separator is inserted before "1.0", so any delimiter before it has to come from the
        ' scenario line itself.
        sw.WriteLine(datainput & "1.0")

        sw.WriteLine("************ START OF CHEMICAL INPUTS ***************************")

        '******************************************************************************
        '******************************************************************************
        '***
        '***  Chemical Inputs for Aqueous and Sorbed Phase
        '***
        '******************************************************************************
        '******************************************************************************

        'Record C1
        'NumChem
        NCHEM = 1
        ' A second chemical record set is written for every C-record only when a PROPD row for it
        ' was given.
        If iDeg > 0 Then NCHEM = 2 'two chems if metabolite present
        sw.WriteLine("***Record C1 num_applications, NCHEM, is_adjust_for_rain ,rain_limit, intolerable_rain_window, optimum_application_window, min_days_between_apps")
        datainput = totApps & ", " & NCHEM & ", "

        If ChkPRZM5Badjust_for_rain.Checked = True Then
            ' The rain limit is the curve-number initial abstraction in cm: (1000/CN − 10) × 0.2 ×
            ' 2.54. For example, CN 83 gives 12.048 − 10 = 2.048, then 0.4096, then 1.040. The
            ' optimum window is half of UseInterval, rounded down, so 7 gives 3.
            datainput = datainput & "True, " & Math.Round((1000 / WTHC(1) - 10) * 0.2 * 2.54, 3) & ", "
            datainput = datainput & TxtRainWindow.Text & ", " & Math.Floor(UseInterval / 2) & ", " & UseInterval
        Else
            datainput = datainput & "False, 0, 0, 0, 0"
        End If
        sw.WriteLine(datainput)

        '*** Record C2
        sw.WriteLine("***Record C2  dd, mm, yy, cam, dep, Rate, eff, tband, 1cam, 1Dep, 1.0Rate, 1eff, 0, 2cam, 2Dep, 2.0Rate, 2eff, 0  ")

        ' Both writers append record C2 lines directly to sw, so they must run here, after C1 and
        ' before C3.
        If ChkAppTiming.Checked Then
            Call WritePRZMINP_C2_4RainLimit(AppData, sw, strScenario, UseRateAdj, 4)
        Else
            Call WritePRZMINP_C2(AppData, sw, strScenario, UseRateAdj, 4)
        End If

        '************************ RECORD C4 - NUTRIENT / PESTICIDE UPTAKE ******************
        '************************************************************************
        sw.WriteLine("***Record C3: UPTKF (uptake factors)")

        '*** Uptake Factor is now 0
        UPTKF = 0
        sw.WriteLine(UPTKF & ", " & UPTKF & ", " & UPTKF)

        ' The first application whose CAM (column 4 of AppData) is 2, 3, 9 or 10 triggers one C4
        ' line per chemical, plus C5 when there are two. Exit For keeps this to a single block. If
        ' no application matches, C4 and C5 are not written at all.
        If strScenario <> "CAImperviousRLF.scn" Then
            For j = 1 To UseApps
                CAM = AppData(j, 4)
                Select Case CAM
                    Case 2, 3, 9, 10  'allow uptake of CAMs 2, 3, 9 and 10
                        For k = 1 To NCHEM
                            sw.WriteLine("***Record C4 PLVKRT, PLDKRT, FEXTRC (Chem #" & k & ")")
                            sw.WriteLine(PLVKRT & ", " & PLDKRT & ", " & FEXTRC)
                        Next
                        If NCHEM > 1 Then
                            sw.WriteLine("***Record C5 PTRAN12, PTRAN13, PTRAN23")
                            sw.WriteLine(sDKF & ", 0, 0")
                        End If
                        Exit For
                End Select
            Next
        End If

        '************************ RECORD C6 - VOLATILIZATION ********************
        'Henrys constant: atm-cu m/mol

        sw.WriteLine("***Record C6: volatilization")
        ' Parent values come from PROPD row 0. The Henry heat is divided by 4184, which converts
        ' joules to kilocalories. The second chemical's line puts 0 in the air diffusion field.
        sw.WriteLine(SysFun.FF(PROPD(0, colDAIR), 8, 3, True, True) & "," & SysFun.FS(PROPD(0, colHENRY), 8, 2, 2, True) & "," & SysFun.FF(PROPD(0, colHEATHenry) / 4184, 8, 3, True, True))
        If NCHEM > 1 Then
            sw.WriteLine("0," & SysFun.FS(PROPD(iDeg, colHENRY), 8, 2, 2, True) & "," & SysFun.FF(PROPD(iDeg, colHEATHenry) / 4184, 8, 3, True, True))
        End If

        sw.WriteLine("*** Record C7: Kd1, Kd2, Kd3 for each horizon")
        For i = 1 To NHL
            ' Kd per horizon comes from KdIMP for the impervious scenario, from the user's KDsoil
            ' when chkKD is checked, or otherwise from KOC × OM / 100. For example, KOC 200 and OM
            ' 1.5 give Kd 3.
            If strScenario = "CAImperviousRLF.scn" Then
                datainput = KdIMP & ","
            Else
                If chkKD.Checked = True Then
                    datainput = (KDsoil) & ","
                Else
                    datainput = (KOC * OM(i) / 100) & ","
                End If
            End If
            If NCHEM > 1 Then datainput = datainput & (KOC1 * OM(i) / 100) & ","
            sw.WriteLine(datainput)
        Next

        sw.WriteLine("*** Record C7A: N1, N2, N3 Freundlich Exponents for each horizon")
        ' Records C7A to C7E hold fixed values of 1 for every horizon, with a second column when
        ' there are two chemicals.
        For i = 1 To NHL
            datainput = "1.0,"
            If NCHEM > 1 Then datainput = datainput & "1.0,"
            sw.WriteLine(datainput)
        Next
        sw.WriteLine("*** Record C7B: Region 2 Freundlich Coefficient for each horizon")
        For i = 1 To NHL
            datainput = "1,"
            If NCHEM > 1 Then datainput = datainput & "1,"
            sw.WriteLine(datainput)
        Next
        sw.WriteLine("*** Record C7C: Region 2 Freundlich Exponents for each horizon")
        For i = 1 To NHL
            datainput = "1,"
            If NCHEM > 1 Then datainput = datainput & "1,"
            sw.WriteLine(datainput)
        Next
        sw.WriteLine("*** Record C7D: Lowest Concentration (mg/L) for Freundlich Exponent")
        sw.WriteLine("1.0e-12,")
        sw.WriteLine("*** Record C7E: Sorbed-Phase-Referenced Mass-Transfer Coefficient")
        datainput = "1,"
        If NCHEM > 1 Then datainput = datainput & "1,"
        sw.WriteLine(datainput)

        sw.WriteLine("*** Record C8: Degradation Rates Aqueous, Sorbed, Gas")
        For i = 1 To NHL
            ' Rates come from ln 2 ≈ 0.693 divided by the half-life, so 30 days gives about 0.0231
            ' per day. The calculation is done in floating point, so a zero half-life yields
            ' Infinity rather than an error.
            datainput = 0.693 / healf & "," & 0.693 / healf & ",0,"
            If NCHEM > 1 Then
                datainput = datainput & 0.693 / halpha & "," & 0.693 / halpha & ",0"
            End If
            sw.WriteLine(datainput)
        Next
        sw.WriteLine("*** Record C9: Molar Conversions 1 to 2, 1 to 3, 2 to 3")
        For i = 1 To NHL
            ' The same sDKS value fills two of the six conversion fields on every horizon line. It
            ' is 0 when there is no second chemical.
            sw.WriteLine(sDKS & ",0,0," & sDKS & ",0,0")
        Next


        sw.WriteLine("********** OUTPUT SPECIFICATIONS ***********************")
        sw.WriteLine("*** Record U1")

        ' NumOut must equal the number of U2 lines that follow: six fixed lines, plus the SWTR
        ' line when blnVFS is set.
        NumOut = 6
        If blnVFS Then NumOut = 7

        sw.WriteLine(NumOut)
        '******************************************************************************
        sw.WriteLine("*** Record U2")

        sw.WriteLine("RUNF,0,TSER,   0,   0,    1.0")
        sw.WriteLine("ESLS,0,TSER,   0,   0,    1.0")
        sw.WriteLine("RFLX,1,TSER,   0,   0,    1.0")
        sw.WriteLine("EFLX,1,TSER,   0,   0,    1.0")


        ' Series for the second chemical are scaled by the ratio of its molecular weight to the
        ' parent's, WTMp / MWT.
        sw.WriteLine("RFLX,2,TSER,   0,   0," & SysFun.FF(WTMp / MWT, 8, 3, True, True))
        sw.WriteLine("EFLX,2,TSER,   0,   0," & SysFun.FF(WTMp / MWT, 8, 3, True, True))

        If blnVFS Then
            ' This line is written only if the VFS simulation comes from "Calculate Unit Areal Load"
            sw.WriteLine("SWTR,0,TSUM,   0,  20,    0.5")
        End If

        Finally
            ' Both streams are closed even if parsing throws. sw can still be Nothing if the
            ' writer failed to open.
            sr.Close()
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Sub

#End Region


End Class
