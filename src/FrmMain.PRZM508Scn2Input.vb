' Generates the model input file przm5.inp in the BIN folder for one scenario. It reads the
' scenario file from the same folder at fixed line positions and writes the weather, hydrology,
' erosion, crop, irrigation, soil and chemical records in order. Parent chemical values come from
' row 0 of PROPD and form-level fields, and degradate values, when present, come from the PROPD
' row passed in. Some scenario values are also stored in form-level fields (crop dates,
' top-horizon soil values, slope) for other code. Application records are written by
' WritePRZMINP_C2 or WritePRZMINP_C2_4RainLimit into the same open writer.
Imports PCA.TSText
Imports System.IO
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"


#End Region

#Region "WritePRZMINP508_SCN2 - Subroutine"
    ''' <summary>
    ''' Writes przm5.inp for the scenario file named by strScenario and overwrites any earlier copy.
    ''' iDeg is the PROPD row of a degradate; 0 means parent only, and then each chemical record
    ''' carries one chemical instead of two. PRZMMetFileTemp is written as the weather file, AppData
    ''' and UseRateAdj go to the application-record writer, and blnVFS adds a seventh output series.
    ''' </summary>
    Private Sub WritePRZMINP508_SCN2(ByVal strScenario As String, ByVal PRZMMetFileTemp As String, ByVal UseRateAdj As Single, ByVal AppData(,) As Single, ByVal iDeg As Integer, Optional ByVal blnVFS As Boolean = False)
        Dim DegKOC, DegAERO, DegDKF, DegDKS, DegDKW, DegDKD, DegDKP, DegDKH, DegAERO_W, DegANAER_W, DegAQPHOT, DegHYDRO, DegMWT, DegVP, DegSOL, DegSPHOT As Single
        ' With iDeg = 0 all Deg values stay 0. Most are written only when nChem > 1, but DegDKS in
        ' Record C9 and DegMWT in Record U2 are always written and then come out as 0.
        If iDeg > 0 Then
            DegSOL = PROPD(iDeg, colSOL)
            DegKOC = PROPD(iDeg, colKOC)
            DegHYDRO = PROPD(iDeg, colHYDRO)
            DegAERO = PROPD(iDeg, colAERO)
            DegAERO_W = PROPD(iDeg, colAERO_W)
            DegANAER_W = PROPD(iDeg, colANAER_W)
            DegMWT = PROPD(iDeg, colMWT)
            DegVP = PROPD(iDeg, colVP)
            DegAQPHOT = PROPD(iDeg, colAQPHOT)
            DegSPHOT = PROPD(iDeg, colSPHOT)
            DegDKW = PROPD(iDeg, colDKW)
            DegDKD = PROPD(iDeg, colDKD)
            DegDKP = PROPD(iDeg, colDKP)
            DegDKH = PROPD(iDeg, colDKH)
            DegDKS = PROPD(iDeg, colDKS)
            DegDKF = PROPD(iDeg, colDKF)
        End If

        ' Record C8 degradation rates come from the aerobic half-lives. The impervious scenario
        ' uses the soil photolysis half-lives instead.
        Dim ParentHalfLife As Single = AERO
        Dim DegHalfLife As Single = DegAERO
        If strScenario = "CAImperviousRLF.scn" Then
            ParentHalfLife = SPHOT
            DegHalfLife = DegSPHOT
        End If

        ' The scenario file has a fixed layout, so every ReadLine below, skipped ones included,
        ' lands on a known line. Loop bounds such as 5 To 28 are the scenario line numbers being
        ' skipped. Adding or removing a read shifts every later value.
        Using SR As New StreamReader(SysFun.BINPath & strScenario)
        Using SW As New StreamWriter(SysFun.BINPath & "przm5.inp", False)
        Dim strLine As String
        Dim strArr() As String
        Dim iYear, iApp, nCropPeriods, IrrType, IrrFlag, Dispersion, nChem, iCount, iIndex, nOutput As Integer
        Dim TempFlag, blnSingleCrop As Boolean
        Dim PostHarvest As Integer
        Dim Holdup, RootDepth, CoverPct, CropHeight, PFAC, SFAC, ANETD, FLEACH, PCDEPL, RATEAP, USLEK, USLELS, USLEP As Single
        Dim IREG, ErosionFlag, nHorizons, nHydroEvents As Integer
        Dim Thick(7) As Integer
        Dim HydroDay(52) As Integer
        Dim HydroMonth(52) As Integer
        Dim BulkDens(7) As Single
        Dim WiltPt(7) As Single
        Dim FieldCap(7) As Single
        Dim OrgCarb(7) As Single
        Dim Discret(7) As Single
        Dim USLEC(52) As Single
        Dim CN(52) As Single

        SW.WriteLine("***  " & Now)
        SW.WriteLine("*** " & strScenario)
        SR.ReadLine()
        SW.WriteLine("***Record A1: Weather File")
        SR.ReadLine()
        SW.WriteLine(PRZMMetFileTemp)
        SW.WriteLine("***Record A2: PRZM5 Time Series Output File")
        SW.WriteLine("PRZM5.ZTS")
        SW.WriteLine("***Record A3: PRZM5 Advanced Options")
        SW.WriteLine("False,True,True,False,False,1,True")
        SR.ReadLine()
        SR.ReadLine()
        For iCount = 5 To 28
            SR.ReadLine()
        Next

        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        blnSingleCrop = CBool(strArr(1))
        SR.ReadLine()
        SR.ReadLine()

        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        EMD = strArr(0)
        EMM = strArr(1)
        MAD = strArr(2)
        MAM = strArr(3)
        HAD = strArr(4)
        HAM = strArr(5)
        RootDepth = CSng(strArr(6))
        CoverPct = CSng(strArr(7))
        CropHeight = CSng(strArr(8))
        Holdup = CSng(strArr(9))
        PostHarvest = CInt(strArr(10))
        For iCount = 33 To 40
            SR.ReadLine()
        Next

        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        PFAC = CSng(strArr(0))
        SFAC = CSng(strArr(1))
        ANETD = CSng(strArr(2))
        SW.WriteLine("***Record 1: pfac, sfac, anetd")
        SW.WriteLine(PFAC & ", " & SFAC & ", " & ANETD)

        SR.ReadLine()
        ' Irrigation codes 1 and 2 in the scenario become 3 and 4 in Record 9. Code 0 means no
        ' irrigation, so the parameter line is skipped and FLEACH, PCDEPL and RATEAP stay 0.
        IrrType = CInt(SR.ReadLine())
        If IrrType = 1 Then IrrType = 3
        If IrrType = 2 Then IrrType = 4
        If IrrType > 0 Then
            strLine = SR.ReadLine()
            strArr = strLine.Split(","c)
            FLEACH = CSng(strArr(0))
            PCDEPL = CSng(strArr(1))
            RATEAP = CSng(strArr(2))
        Else
            SR.ReadLine()
        End If
        ' The line after the irrigation parameters is appended to Record 9 as it stands. Any such
        ' line containing False is reduced to "False,0".
        Dim strIrrExtra As String = SR.ReadLine()
        If strIrrExtra.Contains("False") Then strIrrExtra = "False,0"
        SR.ReadLine()
        SR.ReadLine()
        SR.ReadLine()

        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        USLEK = CSng(strArr(0))
        USLELS = CSng(strArr(1))
        USLEP = CSng(strArr(2))
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        IREG = CInt(strArr(0))
        SLP = CSng(strArr(1))
        SW.WriteLine("***Record 2: Erosion Flag 4 = MUSS, 3= MUST, 1= MUSLE ")
        ' The erosion method is fixed at 4 whatever the scenario holds.
        ErosionFlag = 4
        SW.WriteLine(ErosionFlag)
        SW.WriteLine("***Record 3: uslek, uslels, uslep, FieldSize, ireg, slope, hydraul length")
        SW.WriteLine(USLEK & ", " & USLELS & ", " & USLEP & ", " & AFIELD & ", " & IREG & ", " & SLP & ", " & FHL)

        SR.ReadLine()
        ' Horizon arrays are indexed 1 to nHorizons with element 0 unused, so nHorizons may be at
        ' most 7. Each of the next six lines has one comma field per horizon: thickness, bulk
        ' density, field capacity, wilting point, organic carbon and discretization.
        nHorizons = CInt(SR.ReadLine())
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHorizons
            Thick(iIndex) = CInt(strArr(iIndex - 1))
        Next
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHorizons
            BulkDens(iIndex) = CSng(strArr(iIndex - 1))
        Next
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHorizons
            FieldCap(iIndex) = CSng(strArr(iIndex - 1))
        Next
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHorizons
            WiltPt(iIndex) = CSng(strArr(iIndex - 1))
        Next
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHorizons
            OrgCarb(iIndex) = CSng(strArr(iIndex - 1))
        Next
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHorizons
            Discret(iIndex) = CSng(strArr(iIndex - 1))
        Next
        ' Top-horizon field capacity, wilting point and bulk density are kept in form-level fields
        ' for use outside this routine.
        FC1 = FieldCap(1)
        WP1 = WiltPt(1)
        BD1 = BulkDens(1)

        Dim Sand(7) As Single
        Dim Clay(7) As Single
        Dim SoilProps() As Single
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHorizons
            ' A non-numeric sand or clay entry is filled from VFSlib.AssignSoilProperty using that
            ' horizon's field capacity and wilting point. Element 4 of the result is taken as sand
            ' and element 5 as clay, and each fallback makes its own call.
            If IsNumeric(strArr(iIndex - 1)) Then
                Sand(iIndex) = CSng(strArr(iIndex - 1))
            Else
                SoilProps = VFSlib.AssignSoilProperty(-1, FieldCap(iIndex), WiltPt(iIndex), False)
                Sand(iIndex) = SoilProps(4)
            End If
        Next
        SAND1 = Sand(1)
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHorizons
            If IsNumeric(strArr(iIndex - 1)) Then
                Clay(iIndex) = CSng(strArr(iIndex - 1))
            Else
                SoilProps = VFSlib.AssignSoilProperty(-1, FieldCap(iIndex), WiltPt(iIndex), False)
                Clay(iIndex) = SoilProps(5)
            End If
        Next
        CLAY1 = Clay(1)
        For iCount = 61 To 66
            SR.ReadLine()
        Next

        nHydroEvents = CInt(SR.ReadLine())
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHydroEvents
            HydroDay(iIndex) = CInt(strArr(iIndex - 1))
        Next
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHydroEvents
            HydroMonth(iIndex) = CInt(strArr(iIndex - 1))
        Next
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHydroEvents
            CN(iIndex) = CSng(strArr(iIndex - 1))
        Next
        strLine = SR.ReadLine()
        strArr = strLine.Split(","c)
        For iIndex = 1 To nHydroEvents
            USLEC(iIndex) = CSng(strArr(iIndex - 1))
        Next
        SR.ReadLine()

        ' The cover-crop option replaces every curve number with 83 and every C with 0.001. This
        ' happens before Record 5 and before the rain limit, which reads CN(1).
        If chkCoverCrop.Checked Then
            For iIndex = 1 To nHydroEvents
                CN(iIndex) = 83
                USLEC(iIndex) = 0.001
            Next
        End If

        SW.WriteLine("***Record 4 Number of hydro-event changes")
        SW.WriteLine(nHydroEvents & ", 0")
        SW.WriteLine("***Record 5 Day, Month, Year, C, n, CN")
        For iIndex = 1 To nHydroEvents
            ' Each Record 5 line leaves the year and n fields blank between the commas.
            strLine = SysFun.FDstr(HydroDay(iIndex), 2, True, " ") & ","
            strLine = strLine & SysFun.FDstr(HydroMonth(iIndex), 2, True, " ") & ",    ,"
            strLine = strLine & USLEC(iIndex) & ", , " & CN(iIndex)
            SW.WriteLine(strLine)
        Next

        SW.WriteLine("***Record 6: Number of crop periods that follow")
        Dim dtEmerge, dtMature, dtHarvest As DateTime
        ' A single-crop scenario gets one crop period with fixed date fields. CoverPct is divided
        ' by 100, so 80 percent is written as 0.8.
        If blnSingleCrop Then
            SW.WriteLine("1")
            strLine = " 0, 0, 0,   0, 0, 0,   9, 9,9999,"
            strLine = strLine & RootDepth & ", " & (CoverPct / 100) & ", " & CropHeight & ", " & Holdup & ", " & PostHarvest
            SW.WriteLine(strLine)
        Else
            ' Otherwise there is one period per simulated year, doubled by the two-crop option.
            ' The count written here must match the number of Record 7 lines that follow.
            nCropPeriods = YEARS
            If Chk2CropCycle.Checked Then nCropPeriods = nCropPeriods * 2
            SW.WriteLine(nCropPeriods)
            SW.WriteLine("***Record 7: Emergence (d/m/y), Maturity (d/m/y), Harvest (d/m/y), depth (cm), cover, height(cm), holdup (cm), post-harvest disposition")
            ' Dates are built in 1961 only to order them, and a maturity or harvest earlier in the
            ' year than emergence moves to the next year. Example: emergence 1 Nov and harvest 15
            ' Mar give 1 Nov 1961 and 15 Mar 1962, and year 2 writes 1 Nov 1962 and 15 Mar 1963.
            dtEmerge = New DateTime(1961, CInt(EMM), CInt(EMD))
            dtMature = New DateTime(1961, CInt(MAM), CInt(MAD))
            If dtMature < dtEmerge Then dtMature = dtMature.AddYears(1)
            dtHarvest = New DateTime(1961, CInt(HAM), CInt(HAD))
            If dtHarvest < dtEmerge Then dtHarvest = dtHarvest.AddYears(1)
            For iYear = 1 To YEARS
                strLine = dtEmerge.AddYears(iYear - 1).Day & "," & dtEmerge.AddYears(iYear - 1).Month & "," & dtEmerge.AddYears(iYear - 1).Year & ", "
                strLine = strLine & dtMature.AddYears(iYear - 1).Day & "," & dtMature.AddYears(iYear - 1).Month & "," & dtMature.AddYears(iYear - 1).Year & ", "
                strLine = strLine & dtHarvest.AddYears(iYear - 1).Day & "," & dtHarvest.AddYears(iYear - 1).Month & "," & dtHarvest.AddYears(iYear - 1).Year & ", "
                strLine = strLine & RootDepth & ", " & (CoverPct / 100) & ", " & CropHeight & ", " & Holdup & ", " & PostHarvest
                SW.WriteLine(strLine)
            Next
            ' The second cycle repeats the whole schedule with all three dates shifted by
            ' days_cropseason days. Its lines are written after every first-cycle line.
            If Chk2CropCycle.Checked Then
                dtEmerge = dtEmerge.AddDays(days_cropseason)
                dtMature = dtMature.AddDays(days_cropseason)
                dtHarvest = dtHarvest.AddDays(days_cropseason)
                For iYear = 1 To YEARS
                    strLine = dtEmerge.AddYears(iYear - 1).Day & "," & dtEmerge.AddYears(iYear - 1).Month & "," & dtEmerge.AddYears(iYear - 1).Year & ", "
                    strLine = strLine & dtMature.AddYears(iYear - 1).Day & "," & dtMature.AddYears(iYear - 1).Month & "," & dtMature.AddYears(iYear - 1).Year & ", "
                    strLine = strLine & dtHarvest.AddYears(iYear - 1).Day & "," & dtHarvest.AddYears(iYear - 1).Month & "," & dtHarvest.AddYears(iYear - 1).Year & ", "
                    strLine = strLine & RootDepth & ", " & (CoverPct / 100) & ", " & CropHeight & ", " & Holdup & ", " & PostHarvest
                    SW.WriteLine(strLine)
                Next
            End If
        End If

        SW.WriteLine("***Record 8: irrflag, tempflag")
        ' IrrFlag 2 is written for any irrigation type. Record 9 then carries the mapped type, the
        ' three irrigation parameters and the extra scenario line.
        IrrFlag = 0
        If IrrType > 0 Then IrrFlag = 2
        TempFlag = False
        SW.WriteLine(IrrFlag & ", " & TempFlag)
        If IrrFlag > 0 Then
            SW.WriteLine("***Record 9")
            SW.WriteLine(IrrType & ", " & FLEACH & ", " & PCDEPL & ", " & RATEAP & ", " & strIrrExtra)
        End If
        If TempFlag Then
            SW.WriteLine("***Record 15: Albedo, reflectivity, wind height, soil boundary layer")
            SW.WriteLine("0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2, 0.97, 10.0, 5")
            SW.WriteLine("***Record 16 Lower Boundary Temperature for 12 months")
            SW.WriteLine("17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5")
            SW.WriteLine("***Record 17  Q10, Soil Ref Temperature")
            SW.WriteLine(" 2.00,20")
        End If

        Dispersion = 0
        SW.WriteLine("***Record 14: Number of horizons")
        SW.WriteLine(nHorizons)
        SW.WriteLine("*** Record 15")
        SW.WriteLine("*** #,thk, Del, Dsp,   bd,  W0,    FC,    WP,    oc, snd, cly,  tmp ")
        ' Each horizon line writes initial water content equal to field capacity, dispersion 0 and
        ' a blank temperature field.
        For iCount = 1 To nHorizons
            strLine = iCount & ", " & Thick(iCount) & ", " & Discret(iCount) & ", " & Dispersion & ", "
            strLine = strLine & BulkDens(iCount) & ", " & FieldCap(iCount) & ", " & FieldCap(iCount) & ", " & WiltPt(iCount) & ", " & OrgCarb(iCount) & ","
            strLine = strLine & Sand(iCount) & "," & Clay(iCount) & ", ,"
            SW.WriteLine(strLine)
        Next

        strLine = SR.ReadLine()
        SW.WriteLine("*** Record 16, New Runoff Extraction Parameters: rDepth, rDecline, Bypass")
        SW.WriteLine(strLine)
        strLine = SR.ReadLine()
        SW.WriteLine("*** Record 17: New Erosion Extraction Parameters: eDepth, eDecline")
        SW.WriteLine(strLine)

        SW.WriteLine("************ START OF CHEMICAL INPUTS ***************************")
        SW.WriteLine("***Record C1 num_applications, NCHEM, is_adjust_for_rain ,rain_limit, intolerable_rain_window, optimum_application_window, min_days_between_apps")
        ' Two chemicals are declared when a degradate row is given. This count sets the column
        ' count of Records C6 to C8.
        nChem = 1
        If iDeg > 0 Then nChem = 2
        strLine = totApps & ", " & nChem & ", "
        ' The rain limit is the curve-number initial abstraction 0.2·S, with S = 1000/CN − 10
        ' inches, converted to centimeters and rounded to 3 places. CN 80 gives S = 2.5 and a
        ' limit of 1.27. The optimum window is half the interval rounded down, so an interval of 7
        ' gives 3.
        If ChkPRZM5Badjust_for_rain.Checked Then
            strLine = strLine & "True, " & Math.Round((1000 / CN(1) - 10) * 0.2 * 2.54, 3) & ", "
            strLine = strLine & TxtRainWindow.Text & ", " & Math.Floor(UseInterval / 2) & ", " & UseInterval
        Else
            strLine &= "False, 0, 0, 0, 0"
        End If
        SW.WriteLine(strLine)

        SW.WriteLine("***Record C2  dd, mm, yy, cam, dep, Rate, eff, tband, 1cam, 1Dep, 1.0Rate, 1eff, 0, 2cam, 2Dep, 2.0Rate, 2eff, 0  ")
        ' Application lines go to the same writer through one of two helpers, chosen by the
        ' application-timing option. Both receive 4 as their last argument.
        If ChkAppTiming.Checked Then
            WritePRZMINP_C2_4RainLimit(AppData, SW, strScenario, UseRateAdj, 4)
        Else
            WritePRZMINP_C2(AppData, SW, strScenario, UseRateAdj, 4)
        End If

        SW.WriteLine("***Record C3: UPTKF (uptake factors)")
        ' UPTKF is a form-level field set to 0 here, so all three uptake factors are written as 0.
        UPTKF = 0
        SW.WriteLine(UPTKF & ", " & UPTKF & ", " & UPTKF)

        ' Outside the impervious scenario, Record C4 (and C5 when there is a degradate) is written
        ' once, for the first application whose CAM is 2, 3, 9 or 10, and the loop then stops.
        ' With no such application neither record is written. CAM is a form-level field and keeps
        ' the last value examined.
        If strScenario <> "CAImperviousRLF.scn" Then
            For iApp = 1 To UseApps
                CAM = CInt(AppData(iApp, 4))
                Select Case CAM
                    Case 2, 3, 9, 10
                        For iCount = 1 To nChem
                            SW.WriteLine("***Record C4 PLVKRT, PLDKRT, FEXTRC (Chem #" & iCount & ")")
                            SW.WriteLine(PLVKRT & ", " & PLDKRT & ", " & FEXTRC)
                        Next
                        If nChem > 1 Then
                            SW.WriteLine("***Record C5 PTRAN12, PTRAN13, PTRAN23")
                            ' Only the 1-to-2 transformation value is set, from the degradate's
                            ' DKF. The other two are 0.
                            SW.WriteLine(DegDKF & ", 0, 0")
                        End If
                        Exit For
                End Select
            Next
        End If

        SW.WriteLine("***Record C6: volatilization")
        ' Henry's law enthalpy is divided by 4184 to convert joules to kilocalories. The degradate
        ' line writes 0 in place of the diffusion coefficient.
        SW.WriteLine(SysFun.FF(PROPD(0, colDAIR), 8, 3, True, True) & "," & SysFun.FS(PROPD(0, colHENRY), 8, 2, 2, True) & "," & SysFun.FF(PROPD(0, colHEATHenry) / 4184, 8, 3, True, True))
        If nChem > 1 Then SW.WriteLine("0," & SysFun.FS(PROPD(iDeg, colHENRY), 8, 2, 2, True) & "," & SysFun.FF(PROPD(iDeg, colHEATHenry) / 4184, 8, 3, True, True))

        SW.WriteLine("*** Record C7: Kd1, Kd2, Kd3 for each horizon")
        For iCount = 1 To nHorizons
            ' The impervious scenario uses KdIMP for every horizon, and the Kd option uses KDsoil.
            ' Otherwise Kd is Koc times the horizon's organic carbon percent over 100, so Koc 100
            ' with 1.5 % gives 1.5. The degradate always uses its own Koc.
            If strScenario = "CAImperviousRLF.scn" Then
                strLine = KdIMP & ","
            ElseIf chkKD.Checked Then
                strLine = KDsoil & ","
            Else
                strLine = (KOC * OrgCarb(iCount) / 100) & ","
            End If
            If nChem > 1 Then strLine = strLine & (DegKOC * OrgCarb(iCount) / 100) & ","
            SW.WriteLine(strLine)
        Next

        SW.WriteLine("*** Record C7A: N1, N2, N3 Freundlich Exponents for each horizon")
        ' Records C7A to C7E describe linear sorption, with exponent 1 and unit coefficients for
        ' each chemical in each horizon.
        For iCount = 1 To nHorizons
            strLine = "1.0,"
            If nChem > 1 Then strLine &= "1.0,"
            SW.WriteLine(strLine)
        Next
        SW.WriteLine("*** Record C7B: Region 2 Freundlich Coefficient for each horizon")
        For iCount = 1 To nHorizons
            strLine = "1,"
            If nChem > 1 Then strLine &= "1,"
            SW.WriteLine(strLine)
        Next
        SW.WriteLine("*** Record C7C: Region 2 Freundlich Exponents for each horizon")
        For iCount = 1 To nHorizons
            strLine = "1,"
            If nChem > 1 Then strLine &= "1,"
            SW.WriteLine(strLine)
        Next
        SW.WriteLine("*** Record C7D: Lowest Concentration (mg/L) for Freundlich Exponent")
        SW.WriteLine("1.0e-12,")
        SW.WriteLine("*** Record C7E: Sorbed-Phase-Referenced Mass-Transfer Coefficient")
        strLine = "1,"
        If nChem > 1 Then strLine &= "1,"
        SW.WriteLine(strLine)

        SW.WriteLine("*** Record C8: Degradation Rates Aqueous, Sorbed, Gas")
        For iCount = 1 To nHorizons
            ' Rates are ln 2 over half-life (0.693 / t) for the aqueous and sorbed phases, with 0
            ' for gas; a half-life of 10 gives 0.0693. DegHalfLife is used only when there is a
            ' degradate, where it comes from the PROPD row.
            strLine = (0.693 / ParentHalfLife) & "," & (0.693 / ParentHalfLife) & ",0,"
            If nChem > 1 Then strLine = strLine & (0.693 / DegHalfLife) & "," & (0.693 / DegHalfLife) & ",0"
            SW.WriteLine(strLine)
        Next
        SW.WriteLine("*** Record C9: Molar Conversions 1 to 2, 1 to 3, 2 to 3")
        For iCount = 1 To nHorizons
            ' DegDKS fills the first and fourth of the six values on each horizon line, with zeros
            ' elsewhere, even when there is no degradate.
            SW.WriteLine(DegDKS & ",0,0," & DegDKS & ",0,0")
        Next

        SW.WriteLine("********** OUTPUT SPECIFICATIONS ***********************")
        SW.WriteLine("*** Record U1")
        ' This count must equal the number of Record U2 lines: six series always, plus a seventh
        ' water series when blnVFS is set.
        nOutput = 6
        If blnVFS Then nOutput = 7
        SW.WriteLine(nOutput)
        SW.WriteLine("*** Record U2")
        SW.WriteLine("RUNF,0,TSER,   0,   0,    1.0")
        SW.WriteLine("ESLS,0,TSER,   0,   0,    1.0")
        SW.WriteLine("RFLX,1,TSER,   0,   0,    1.0")
        SW.WriteLine("EFLX,1,TSER,   0,   0,    1.0")
        ' Degradate flux series are scaled by DegMWT / MWT. With no degradate this factor is 0.
        SW.WriteLine("RFLX,2,TSER,   0,   0," & SysFun.FF(DegMWT / MWT, 8, 3, True, True))
        SW.WriteLine("EFLX,2,TSER,   0,   0," & SysFun.FF(DegMWT / MWT, 8, 3, True, True))
        If blnVFS Then SW.WriteLine("SWTR,0,TSUM,   0,  20,    0.5")
        SR.Close()
        SW.Close()
        End Using
        End Using
    End Sub

#End Region

End Class
