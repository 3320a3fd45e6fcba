' Builds a PRZM5 input file in one pass. It reads a scenario file line by line in a fixed order
' and writes the matching PRZM5 records, combining scenario values with chemical properties from
' PROPD, application data and form checkbox settings. The scenario reader and the output writer
' advance together, so each ReadLine must stay at the position the scenario layout expects.
' Application records come from WritePRZMINP_C2 or WritePRZMINP_C2_4RainLimit, which write into
' the same open writer. A positive iDeg adds a second chemical, whose values follow the parent's
' on each chemical line.
Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level field holding the emergence-day text read from the scenario; it is later parsed
    ''' together with EMM to build the crop calendar dates.
    ''' </summary>
    Dim EMD As String

    ''' <summary>
    ''' Writes przm5.inp from the named scenario. AppData is indexed by application with column 4
    ''' holding CAM. iDeg selects the PROPD row of the degradate, where 0 means none. blnVFS adds
    ''' one extra output series.
    ''' </summary>
    Private Sub WritePRZMINP502(strScenario As String, PRZMMetFileTemp As String, UseRateAdj As Single, AppData(,) As Single, iDeg As Integer, Optional blnVFS As Boolean = False)
        ' These stay zero when iDeg is 0. Several of them (degDKS, degMWT) are still written
        ' below, so with no degradate those fields come out as 0.
        Dim degKOC, degAERO, degDKF, degDKS, degDKW, degDKD, degDKP, degDKH, degAERO_W, degANAER_W, degAQPHOT, degHYDRO, degMWT, degVP, degSOL, degSPHOT As Single
        If iDeg > 0 Then
            degSOL = PROPD(iDeg, colSOL)
            degKOC = PROPD(iDeg, colKOC)
            degHYDRO = PROPD(iDeg, colHYDRO)
            degAERO = PROPD(iDeg, colAERO)
            degAERO_W = PROPD(iDeg, colAERO_W)
            degANAER_W = PROPD(iDeg, colANAER_W)
            degMWT = PROPD(iDeg, colMWT)
            degVP = PROPD(iDeg, colVP)
            degAQPHOT = PROPD(iDeg, colAQPHOT)
            degSPHOT = PROPD(iDeg, colSPHOT)
            degDKW = PROPD(iDeg, colDKW)
            degDKD = PROPD(iDeg, colDKD)
            degDKP = PROPD(iDeg, colDKP)
            degDKH = PROPD(iDeg, colDKH)
            degDKS = PROPD(iDeg, colDKS)
            degDKF = PROPD(iDeg, colDKF)
        End If
        Dim HL1 As Single = AERO
        Dim HL2 As Single = degAERO
        ' For the impervious scenario the parent and degradate rates in Record C8 are built from
        ' SPHOT values instead of AERO values.
        If strScenario = "CAImperviousRLF.scn" Then
            HL1 = SPHOT
            HL2 = degSPHOT
        End If
        ' The scenario is read from BINPath. The output file in the same folder is overwritten,
        ' not appended, because the second argument is False.
        Using srScn As New StreamReader(SysFun.BINPath & strScenario)
        Using sw As New StreamWriter(SysFun.BINPath & "przm5.inp", False)
        Dim strLine As String
        Dim strTemp() As String
        Dim iYear, iApp, NCPDS, IRTYPE, IRFLAG, ITEMPFLAG, ITHERMFLAG, DSP, NCHEM, i, j, NPLOTS, FILTRA, CropID, INICRP, IPSCND As Integer
        Dim CINTCP, AMXDR, COVMAX, WFMAX, HTMAX, PFAC, SFAC, ANETD, FLEACH, PCDEPL, RATEAP, USLEK, USLELS, USLEP, SLOPE As Single
        Dim IREG, ERFLAG, NHORIZ, NUSLEC As Integer
        Dim THKNS(7) As Integer
        Dim GDUSLEC(52) As Integer
        Dim GMUSLEC(52) As Integer
        Dim BD(7) As Single
        Dim WP(7) As Single
        Dim FC(7) As Single
        Dim OC(7) As Single
        Dim DPN(7) As Single
        Dim USLEC(52) As Single
        Dim MNGN(52) As Single
        Dim CN(52) As Single

        sw.WriteLine("***  " & Now)
        sw.WriteLine("***  PRZM5 Input File Generator, developed by Alex Sample")
        ' Scenario lines are consumed even when unused, so later reads land on the right records.
        ' The second scenario line is discarded because the weather path comes from
        ' PRZMMetFileTemp instead.
        srScn.ReadLine()
        sw.WriteLine("***Record A1: Weather File")
        srScn.ReadLine()
        sw.WriteLine(SysFun.BINPath & PRZMMetFileTemp)
        sw.WriteLine("***Record A2: PRZM5 Time Series Output File")
        sw.WriteLine("PRZM5.ZTS")
        sw.WriteLine("***Record A3: PRZM5 Advanced Options")
        sw.WriteLine("False,True,False,False,False,1")
        srScn.ReadLine()
        srScn.ReadLine()
        For i = 5 To 27
            srScn.ReadLine()
        Next
        EMD = srScn.ReadLine()
        ' EMM, MAD, MAM, HAD and HAM are month/day pairs for emergence, maturity and harvest; the
        ' code only parses them later, in Record 12.
        EMM = srScn.ReadLine()
        MAD = srScn.ReadLine()
        MAM = srScn.ReadLine()
        HAD = srScn.ReadLine()
        HAM = srScn.ReadLine()
        ' One scenario line holds two comma-separated values: root depth first, then canopy
        ' height.
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        AMXDR = CSng(strTemp(0))
        HTMAX = CSng(strTemp(1))
        COVMAX = CSng(srScn.ReadLine())
        CINTCP = CSng(srScn.ReadLine())
        IPSCND = CInt(srScn.ReadLine())
        PFAC = CSng(srScn.ReadLine())
        SFAC = CSng(srScn.ReadLine())
        ANETD = CSng(srScn.ReadLine())
        sw.WriteLine("***Record 1: pfac, sfac, anetd, inicrp ")
        INICRP = 1
        sw.WriteLine(PFAC & ", " & SFAC & ", " & ANETD & ", " & INICRP)
        IRTYPE = CInt(srScn.ReadLine())
        ' Scenario irrigation codes 1 and 2 are remapped to 3 and 4. A value of 0 stays 0 and
        ' means no irrigation, and other positive values pass through unchanged.
        If IRTYPE = 1 Then IRTYPE = 3
        If IRTYPE = 2 Then IRTYPE = 4
        If IRTYPE > 0 Then
            FLEACH = CSng(srScn.ReadLine())
            PCDEPL = CSng(srScn.ReadLine())
            RATEAP = CSng(srScn.ReadLine())
        Else
            ' With no irrigation, the three irrigation lines (42 to 44) are still read and
            ' discarded to keep the reader aligned.
            For i = 42 To 44
                srScn.ReadLine()
            Next
        End If
        USLEK = CSng(srScn.ReadLine())
        USLELS = CSng(srScn.ReadLine())
        USLEP = CSng(srScn.ReadLine())
        IREG = CInt(srScn.ReadLine())
        SLOPE = CSng(srScn.ReadLine())
        srScn.ReadLine()
        sw.WriteLine("***Record 2: Erosion Flag 4 = MUSS, 3= MUST, 1= MUSLE ")
        ' The erosion method is fixed at 4 regardless of the scenario.
        ERFLAG = 4
        sw.WriteLine(ERFLAG)
        sw.WriteLine("***Record 3: uslek, uslels, uslep, FieldSize, ireg, slope, hydraul length")
        sw.WriteLine(USLEK & ", " & USLELS & ", " & USLEP & ", " & AFIELD & ", " & IREG & ", " & SLOPE & ", " & FHL)
        sw.WriteLine("***Record 4: Number of Crops in Simulation")
        ' The value 1 serves both as the number of crops and as the crop ID in Records 5 and 6.
        CropID = 1
        sw.WriteLine(CropID)
        sw.WriteLine("***Record 5: Crop ID, canopyHoldup, rootDepth, canopyCover, WFMAX (optional), canopyHeight")
        sw.WriteLine(CropID & ", " & CINTCP & ", " & AMXDR & ", " & COVMAX & ", " & WFMAX & ", " & HTMAX)
        NHORIZ = CInt(srScn.ReadLine())
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        Dim iSand, iClay, iSoilClass As Integer
        Dim dEmerge, dMature, dHarvest As Date
        Dim soilProps() As Single
        ' Horizon arrays are sized 7 and filled from index 1, so NHORIZ above 7, or a line with
        ' fewer than NHORIZ values, raises an exception.
        For j = 1 To NHORIZ
            THKNS(j) = CInt(strTemp(j - 1))
        Next
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        For j = 1 To NHORIZ
            BD(j) = CSng(strTemp(j - 1))
        Next
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        For j = 1 To NHORIZ
            FC(j) = CSng(strTemp(j - 1))
        Next
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        For j = 1 To NHORIZ
            WP(j) = CSng(strTemp(j - 1))
        Next
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        For j = 1 To NHORIZ
            OC(j) = CSng(strTemp(j - 1))
        Next
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        For j = 1 To NHORIZ
            DPN(j) = CSng(strTemp(j - 1))
        Next
        For i = 58 To 62
            srScn.ReadLine()
        Next
        NUSLEC = CInt(srScn.ReadLine())
        sw.WriteLine("***Record 6")
        sw.WriteLine(CropID & ", " & NUSLEC & ", 0")
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        ' The USLE-period arrays are sized 52 and indexed from 1, so NUSLEC can be at most 52.
        For j = 1 To NUSLEC
            GDUSLEC(j) = CInt(strTemp(j - 1))
        Next
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        For j = 1 To NUSLEC
            GMUSLEC(j) = CInt(strTemp(j - 1))
        Next
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        For j = 1 To NUSLEC
            CN(j) = CSng(strTemp(j - 1))
        Next
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        For j = 1 To NUSLEC
            USLEC(j) = CSng(strTemp(j - 1))
        Next
        strLine = srScn.ReadLine()
        strTemp = strLine.Split(","c)
        For j = 1 To NUSLEC
            MNGN(j) = CSng(strTemp(j - 1))
        Next
        ' The cover-crop option overrides every period's curve number, C factor and Manning's
        ' value with fixed constants, ignoring the scenario values just read.
        If chkCoverCrop.Checked Then
            For j = 1 To NUSLEC
                CN(j) = 83
                USLEC(j) = 0.001
                MNGN(j) = 0.11
            Next
        End If
        sw.WriteLine("***Record 7: date of provided crop parameters")
        strLine = Nothing
        ' Each entry is GDUSLEC followed by GMUSLEC, both passed through FDstr, with a trailing
        ' comma after every entry.
        For j = 1 To NUSLEC
            strLine = strLine & SysFun.FDstr(GDUSLEC(j), 2, True, "0") & SysFun.FDstr(GMUSLEC(j), 2, True, "0") & ","
        Next
        sw.WriteLine(strLine)
        sw.WriteLine("***Record 8: uslec")
        strLine = Nothing
        For j = 1 To NUSLEC
            strLine = strLine & USLEC(j) & ","
        Next
        sw.WriteLine(strLine)
        sw.WriteLine("***Record 9: Manning's")
        strLine = Nothing
        For j = 1 To NUSLEC
            strLine = strLine & MNGN(j) & ","
        Next
        sw.WriteLine(strLine)
        sw.WriteLine("***Record 10: CN")
        strLine = Nothing
        For j = 1 To NUSLEC
            strLine = strLine & CN(j) & ","
        Next
        sw.WriteLine(strLine)
        sw.WriteLine("***Record 11: Number of crop periods that follow")
        ' Each cycle contributes 30 rows, so the second cycle doubles the count to 60, matching
        ' the extra 30 rows written below.
        NCPDS = 30
        If Chk2CropCycle.Checked Then NCPDS = 60
        sw.WriteLine(NCPDS)
        sw.WriteLine("***Record 12: crop operation calendar")
        ' Dates are anchored in 1961, a non-leap year, so a scenario day of 29 February makes the
        ' Date constructor throw.
        dEmerge = New Date(1961, CInt(EMM), CInt(EMD))
        dMature = New Date(1961, CInt(MAM), CInt(MAD))
        ' Maturity or harvest falling before emergence is moved into the following year. For
        ' example, emergence on 15 Oct and harvest on 10 Mar gives harvest on 10 Mar 1962.
        If dMature < dEmerge Then dMature = dMature.AddYears(1)
        dHarvest = New Date(1961, CInt(HAM), CInt(HAD))
        If dHarvest < dEmerge Then dHarvest = dHarvest.AddYears(1)
        For iYear = 1 To 30
            strLine = dEmerge.AddYears(iYear - 1).Day & "," & dEmerge.AddYears(iYear - 1).Month & ","
            ' Years are written as their last two digits; 1961 becomes "61". Over 30 rows this
            ' covers 1961 to 1990, or up to 1991 for a rolled-over date.
            strLine = strLine & dEmerge.AddYears(iYear - 1).Year.ToString.Substring(2, 2) & ", "
            strLine = strLine & dMature.AddYears(iYear - 1).Day & "," & dMature.AddYears(iYear - 1).Month & ","
            strLine = strLine & dMature.AddYears(iYear - 1).Year.ToString.Substring(2, 2) & ", "
            strLine = strLine & dHarvest.AddYears(iYear - 1).Day & "," & dHarvest.AddYears(iYear - 1).Month & ","
            strLine = strLine & dHarvest.AddYears(iYear - 1).Year.ToString.Substring(2, 2) & ", " & INICRP
            sw.WriteLine(strLine)
        Next
        If Chk2CropCycle.Checked Then
            ' The second cycle shifts all three dates by days_cropseason days and repeats the
            ' 30-year listing.
            dEmerge = dEmerge.AddDays(days_cropseason)
            dMature = dMature.AddDays(days_cropseason)
            dHarvest = dHarvest.AddDays(days_cropseason)
            For iYear = 1 To 30
                strLine = dEmerge.AddYears(iYear - 1).Day & "," & dEmerge.AddYears(iYear - 1).Month & "," & dEmerge.AddYears(iYear - 1).Year & ", "
                strLine = strLine & dMature.AddYears(iYear - 1).Day & "," & dMature.AddYears(iYear - 1).Month & "," & dMature.AddYears(iYear - 1).Year & ", "
                strLine = strLine & dHarvest.AddYears(iYear - 1).Day & "," & dHarvest.AddYears(iYear - 1).Month & "," & dHarvest.AddYears(iYear - 1).Year & ", " & INICRP
                sw.WriteLine(strLine)
            Next
        End If
        sw.WriteLine("***Record 13: irrflag, Tempflag, thermConducflag")
        IRFLAG = 0
        ' Irrigation is enabled as flag 2 only when the scenario gave a positive irrigation type,
        ' and Record 14 is written only in that case.
        If IRTYPE > 0 Then IRFLAG = 2
        ITEMPFLAG = 0
        ITHERMFLAG = 0
        sw.WriteLine(IRFLAG & ", " & ITEMPFLAG & ", " & ITHERMFLAG)
        If IRFLAG > 0 Then
            sw.WriteLine("***Record 14")
            sw.WriteLine(IRTYPE & ", " & FLEACH & ", " & PCDEPL & ", " & RATEAP & ", False, 0.0")
        End If
        If ITEMPFLAG > 0 Then
            sw.WriteLine("***Record 15: Albedo, reflectivity, wind height, soil boundary layer")
            sw.WriteLine("0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2, 0.97, 10.0, 5")
            sw.WriteLine("***Record 16 Lower Boundary Temperature for 12 months")
            sw.WriteLine("17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5")
            sw.WriteLine("***Record 17  Q10, Soil Ref Temperature")
            sw.WriteLine(" 2.00,20")
        End If
        ' Record 19 writes this value into the dispersion column for every horizon.
        DSP = 0
        sw.WriteLine("***Record 18: Number of horizons")
        sw.WriteLine(NHORIZ)
        sw.WriteLine("*** Record 19")
        sw.WriteLine("*** #,thk, Del, Dsp,   bd,  W0,    FC,    WP,    oc, snd, cly,  tmp ")
        For i = 1 To NHORIZ
            strLine = i & ", " & THKNS(i) & ", " & DPN(i) & ", " & DSP & ", "
            ' The initial water column is filled with the field-capacity value, so each horizon
            ' starts at field capacity.
            strLine = strLine & BD(i) & ", " & FC(i) & ", " & FC(i) & ", " & WP(i) & ", " & OC(i) & ","
            ' Only the first horizon passes SoilClass1; deeper horizons pass -1. Sand and clay
            ' come from entries 4 and 5 of the returned array, rounded by CInt.
            iSoilClass = -1
            If i = 1 Then iSoilClass = SoilClass1
            soilProps = VFSlib.AssignSoilProperty(iSoilClass, FC(i), WP(i), False)
            iSand = CInt(soilProps(4))
            iClay = CInt(soilProps(5))
            strLine = strLine & iSand & "," & iClay & ",17.5"
            sw.WriteLine(strLine)
        Next
        sw.WriteLine("*** Record 20, New Runoff Extraction Parameters: rDepth, rDecline, Bypass")
        strLine = srScn.ReadLine()
        sw.WriteLine(strLine)
        sw.WriteLine("*** Record 21: New Erosion Extraction Parameters: eDepth, eDecline")
        strLine = srScn.ReadLine()
        ' The scenario's erosion extraction line is written with "1.0" appended directly to its
        ' end.
        sw.WriteLine(strLine & "1.0")
        sw.WriteLine("************ START OF CHEMICAL INPUTS ***************************")
        NCHEM = 1
        ' A degradate turns the run into two chemicals. Later records add a second set of values
        ' per line when NCHEM is greater than 1.
        If iDeg > 0 Then NCHEM = 2
        sw.WriteLine("***Record C1  Number of Applications, Number of Chemicals")
        sw.WriteLine(SysFun.FDstr(totApps, 8, True, " ") & SysFun.FDstr(NCHEM, 8, True, " "))
        sw.WriteLine("***Record C2  dd,mm,yy, cam, dep, rate, eff, tband, 1cam, 1dep, 1rate, 1eff, 0, 2cam, 2dep, 2rate, 2eff, 0  ")
        ' The rain-limited writer is used when application timing is checked; both writers receive
        ' the same arguments and write to sw.
        If ChkAppTiming.Checked Then
            WritePRZMINP_C2_4RainLimit(AppData, sw, strScenario, UseRateAdj, 2)
        Else
            WritePRZMINP_C2(AppData, sw, strScenario, UseRateAdj, 2)
        End If
        sw.WriteLine("***Record C3: FILTRA,IPSCND,UPTKF,1IPSCND,1UPTKF,2IPSCND,2UPTKF ")
        FILTRA = 0
        UPTKF = 0
        ' The same IPSCND and UPTKF pair is repeated for all three chemical slots, and UPTKF is
        ' reset to 0 first.
        sw.WriteLine(FILTRA & ", " & IPSCND & ", " & UPTKF & ", " & IPSCND & ", " & UPTKF & ", " & IPSCND & ", " & UPTKF)
        If strScenario <> "CAImperviousRLF.scn" Then
            ' The foliar records are written at most once. The loop stops at the first application
            ' whose CAM is 2, 3, 9 or 10, and nothing is written when none match or for the
            ' impervious scenario.
            For iApp = 1 To UseApps
                CAM = CInt(AppData(iApp, 4))
                Select Case CAM
                    Case 2, 3, 9, 10
                        For i = 1 To NCHEM
                            sw.WriteLine("***Record C4 PLVKRT, PLDKRT, FEXTRC (Chem #" & i & ")")
                            sw.WriteLine(PLVKRT & ", " & PLDKRT & ", " & FEXTRC)
                        Next
                        If NCHEM > 1 Then
                            sw.WriteLine("***Record C5 PTRAN12, PTRAN13, PTRAN23")
                            ' Only the parent-to-degradate transformation takes degDKF; the other
                            ' two are 0.
                            sw.WriteLine(degDKF & ", 0, 0")
                        End If
                        Exit For
                End Select
            Next
        End If
        sw.WriteLine("***Record C6: volatilization")
        ' Parent values come from PROPD row 0. The third value is divided by 4184 before
        ' formatting, and the degradate line below does the same with its own row but writes 0 as
        ' its first value.
        sw.WriteLine(SysFun.FF(PROPD(0, colDAIR), 8, 3, True, True) & "," & SysFun.FS(PROPD(0, colHENRY), 8, 2, 2, True) & "," & SysFun.FF(PROPD(0, colHEATHenry) / 4184, 8, 3, True, True))
        If NCHEM > 1 Then sw.WriteLine("0," & SysFun.FS(PROPD(iDeg, colHENRY), 8, 2, 2, True) & "," & SysFun.FF(PROPD(iDeg, colHEATHenry) / 4184, 8, 3, True, True))
        sw.WriteLine("*** Record C7: Kd1, Kd2, Kd3 for each horizon")
        For i = 1 To NHORIZ
            ' Kd per horizon comes from KdIMP for the impervious scenario, from KDsoil when the Kd
            ' option is checked, and otherwise from KOC times organic carbon over 100. For
            ' example, KOC 200 with OC 1.5 gives 3. The degradate always uses the KOC form.
            If strScenario = "CAImperviousRLF.scn" Then
                strLine = KdIMP & ","
            Else
                If chkKD.Checked Then
                    strLine = KDsoil & ","
                Else
                    strLine = (KOC * OC(i) / 100) & ","
                End If
            End If
            If NCHEM > 1 Then strLine = strLine & (degKOC * OC(i) / 100) & ","
            sw.WriteLine(strLine)
        Next
        sw.WriteLine("*** Record C7A: N1, N2, N3 Freundlich Exponents for each horizon")
        For i = 1 To NHORIZ
            strLine = "1.0,"
            If NCHEM > 1 Then strLine &= "1.0,"
            sw.WriteLine(strLine)
        Next
        sw.WriteLine("*** Record C7B: Region 2 Freundlich Coefficient for each horizon")
        For i = 1 To NHORIZ
            strLine = "1,"
            If NCHEM > 1 Then strLine &= "1,"
            sw.WriteLine(strLine)
        Next
        sw.WriteLine("*** Record C7C: Region 2 Freundlich Exponents for each horizon")
        For i = 1 To NHORIZ
            strLine = "1,"
            If NCHEM > 1 Then strLine &= "1,"
            sw.WriteLine(strLine)
        Next
        sw.WriteLine("*** Record C7D: Lowest Concentration (mg/L) for Freundlich Exponent")
        sw.WriteLine("1.0e-12,")
        sw.WriteLine("*** Record C7E: Sorbed-Phase-Referenced Mass-Transfer Coefficient")
        strLine = "1,"
        If NCHEM > 1 Then strLine &= "1,"
        sw.WriteLine(strLine)
        sw.WriteLine("*** Record C8: Degradation Rates Aqueous, Sorbed, Gas")
        For i = 1 To NHORIZ
            ' Each value is 0.693 divided by the scenario-chosen value. For example, 10 yields
            ' 0.0693, which is written for both the aqueous and sorbed rates, with 0 for the gas
            ' rate.
            strLine = (0.693 / HL1) & "," & (0.693 / HL1) & ",0,"
            If NCHEM > 1 Then strLine = strLine & (0.693 / HL2) & "," & (0.693 / HL2) & ",0"
            sw.WriteLine(strLine)
        Next
        sw.WriteLine("*** Record C9: Molar Conversions 1 to 2, 1 to 3, 2 to 3")
        For i = 1 To NHORIZ
            ' The same degDKS value is written in the first and fourth positions for every
            ' horizon, and it is 0 when there is no degradate.
            sw.WriteLine(degDKS & ",0,0," & degDKS & ",0,0")
        Next
        sw.WriteLine("********** OUTPUT SPECIFICATIONS ***********************")
        sw.WriteLine("*** Record U1")
        NPLOTS = 6
        ' The series count must match the U2 lines that follow: six fixed lines, plus the SWTR
        ' line when blnVFS is set.
        If blnVFS Then NPLOTS = 7
        sw.WriteLine(NPLOTS)
        sw.WriteLine("*** Record U2")
        sw.WriteLine("RUNF,0,TSER,   0,   0,    1.0")
        sw.WriteLine("ESLS,0,TSER,   0,   0,    1.0")
        sw.WriteLine("RFLX,1,TSER,   0,   0,    1.0")
        sw.WriteLine("EFLX,1,TSER,   0,   0,    1.0")
        ' The degradate flux series are scaled by the degradate-to-parent molecular weight ratio.
        ' With no degradate, degMWT is 0 and the factor is 0.
        sw.WriteLine("RFLX,2,TSER,   0,   0," & SysFun.FF(degMWT / MWT, 8, 3, True, True))
        sw.WriteLine("EFLX,2,TSER,   0,   0," & SysFun.FF(degMWT / MWT, 8, 3, True, True))
        If blnVFS Then sw.WriteLine("SWTR,0,TSUM,   0,  20,    0.5")
        srScn.Close()
        sw.Close()
        End Using
        End Using
    End Sub
End Class
