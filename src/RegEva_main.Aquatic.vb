' Builds a PRZM5 input deck and a synthetic PRZM5 time series, then runs the VVWM executable to
' get daily aquatic concentrations for a parent chemical and, optionally, one degradate.
' writePRZMINP copies a field scenario file line by line, mixing its values with form settings and
' with chemical properties from PROPD (row 0 for the parent, row iDeg for the degradate).
' AquaticMain instead writes a PRZM5.ZTS file whose only non-zero column is a loading on
' application days. It then calls AquaticEval once per degradate, or once for the parent alone.
' AquaticEval runs RunVVWM, which writes the transfer file, clears old result files and waits for
' the executable, and then copies the two daily result columns into the shared CONC array that is
' passed to PTI.
Imports System.IO
Imports Microsoft.VisualBasic
Imports SysFun
Imports System.Windows.Forms
Imports DAO
Imports System.Math

Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form

    Sub writePRZMINP(ByVal strScenario As String, ByVal PRZMMetFileTemp As String, ByVal UseRateAdj As Single, ByVal AppData(,) As Single, ByVal iDeg As Integer, Optional ByVal blnVFS As Boolean = False)

        Dim KOC As Single
        Dim KD_SOIL As Single
        Dim HYDROL As Single
        Dim AER_ROOT As Single
        Dim AER_WPLANT As Single
        Dim ANAER_WPLANT As Single
        Dim MW As Single
        Dim VP As Single

        Dim AQ_PHOTO As Single
        Dim SOIL_PHOTO As Single

        Dim DKW As Single
        Dim DKD As Single
        Dim DKP As Single
        Dim DKH As Single
        Dim DKS As Single
        Dim DKF As Single

        ' PROPD row iDeg supplies the degradate's properties; row 0, used further down for the
        ' Henry constants, is the parent.
        If iDeg > 0 Then
            KD_SOIL = PROPD(iDeg, colSOL)
            KOC = PROPD(iDeg, colKOC)
            HYDROL = PROPD(iDeg, colHYDRO)
            AER_ROOT = PROPD(iDeg, colAERO)
            AER_WPLANT = PROPD(iDeg, colAERO_W)
            ANAER_WPLANT = PROPD(iDeg, colANAER_W)
            MW = PROPD(iDeg, colMWT)
            VP = PROPD(iDeg, colVP)

            AQ_PHOTO = PROPD(iDeg, colAQPHOT)
            SOIL_PHOTO = PROPD(iDeg, colSPHOT)

            DKW = PROPD(iDeg, colDKW)
            DKD = PROPD(iDeg, colDKD)
            DKP = PROPD(iDeg, colDKP)
            DKH = PROPD(iDeg, colDKH)
            DKS = PROPD(iDeg, colDKS)
            DKF = PROPD(iDeg, colDKF)
        End If

        ' A1 and B1 feed the Record C8 degradation rates for parent and degradate; the impervious
        ' scenario replaces the metabolism values with soil photolysis values.
        Dim A1 As Single = AERO
        Dim B1 As Single = AER_ROOT
        If strScenario = "CAImperviousRLF.scn" Then
            A1 = SPHOT
            B1 = SOIL_PHOTO
        End If

        Dim myStream As New StreamReader(Me.APPPath & "PL6\" & strScenario)
        Dim PRZM As New StreamWriter(Me.APPPath & "PL6\przm5.inp", False)
        ' The Finally block closes both files even when a parse step throws, but the exception
        ' still reaches the caller and przm5.inp may be left partly written.
        Try


        Dim line1 As String
        PRZM.WriteLine("***  " & Now)
        PRZM.WriteLine("***  PRZM5 Input File Generator, developed by Alex Sample")

        ' The first two scenario lines are consumed without use; the weather file name comes from
        ' PRZMMetFileTemp instead.
        line1 = myStream.ReadLine
        PRZM.WriteLine("***Record A1: Weather File")
        line1 = myStream.ReadLine
        PRZM.WriteLine(PRZMMetFileTemp)
        PRZM.WriteLine("***Record A2: PRZM5 Time Series Output File")
        PRZM.WriteLine("PRZM5.ZTS")

        PRZM.WriteLine("***Record A3: PRZM5 Advanced Options")
        PRZM.WriteLine("False,True,False,False,False,1")

        line1 = myStream.ReadLine
        line1 = myStream.ReadLine
        For cnt As Int32 = 5 To 27
            line1 = myStream.ReadLine
        Next

        ' Emergence, maturity and harvest day/month pairs are kept on the form because the crop
        ' calendar loop below builds its dates from them.
        Me.EMD = myStream.ReadLine
        Me.EMM = myStream.ReadLine
        Me.MAD = myStream.ReadLine
        Me.MAM = myStream.ReadLine
        Me.HAD = myStream.ReadLine
        Me.HAM = myStream.ReadLine

        Dim Crop As String()
        Dim CropR As Single
        Dim CropH As Single
        Dim CropC As Single
        Dim CropW As Single
        Dim DrainAg As Single
        Dim Grass As Single
        Dim Slope As Single
        Dim Hleng As Single
        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        ' The first field is taken as root depth and the second as canopy height; a line with
        ' fewer than two comma-separated fields throws IndexOutOfRangeException.
        CropR = CSng(Crop(0))
        CropH = CSng(Crop(1))
        CropC = CSng(myStream.ReadLine)
        DrainAg = CSng(myStream.ReadLine)
        IPSCND = CInt(myStream.ReadLine)
        Grass = CSng(myStream.ReadLine)
        Slope = CSng(myStream.ReadLine)
        Hleng = CSng(myStream.ReadLine)

        PRZM.WriteLine("***Record 1: pfac, sfac, anetd, inicrp")
        Dim inicrop As Int32 = 1
        PRZM.WriteLine(Grass & ", " & Slope & ", " & Hleng & ", " & inicrop)

        ' The line is converted implicitly, so non-numeric text throws InvalidCastException.
        ' Values 1 and 2 are remapped to 3 and 4; for example, 2 is written as 4 in Record 14.
        Dim Itill As Integer = myStream.ReadLine
        If Itill = 1 Then Itill = 3
        If Itill = 2 Then Itill = 4
        Dim htda As Single
        Dim hadc As Single
        Dim hafc As Single
        If Itill > 0 Then
            htda = myStream.ReadLine
            hadc = myStream.ReadLine
            hafc = myStream.ReadLine
        Else
            ' Without irrigation the three irrigation lines are still consumed, so later reads
            ' stay aligned.
            For cnt As Int32 = 42 To 44
                line1 = myStream.ReadLine
            Next
        End If
        Dim uslek As Single = myStream.ReadLine
        Dim uslels As Single = myStream.ReadLine
        Dim uslep As Single = myStream.ReadLine
        Dim Erflag As Integer = myStream.ReadLine
        Dim slope1 As Single = myStream.ReadLine
        Dim Hleng1 As Single = myStream.ReadLine
        ' Replaces the value just read with the side of a square of area AFIELD*10000; for
        ' example, AFIELD = 10 gives sqrt(100000) ≈ 316.2.
        Hleng1 = Math.Sqrt(AFIELD * 10000)

        PRZM.WriteLine("***Record 2: Erosion Flag 4 = MUSS, 3= MUST, 1= MUSLE ")
        Dim erflag1 As Integer = 4
        PRZM.WriteLine(erflag1)
        PRZM.WriteLine("***Record 3: uslek, uslels, uslep, FieldSize, ireg, slope, hydraul length")
        ' The scenario's Erflag goes into the ireg slot here, while Record 2 always carries 4.
        PRZM.WriteLine(uslek & ", " & uslels & ", " & uslep & ", " & AFIELD & ", " & Erflag & ", " & slope1 & ", " & Hleng1)


        PRZM.WriteLine("***Record 4: Number of Crops in Simulation")
        Dim ncrop1 As Integer = 1
        PRZM.WriteLine(ncrop1)
        PRZM.WriteLine("***Record 5: Crop ID, canopyHoldup, rootDepth, canopyCover, WFMAX (optional), canopyHeight")
        PRZM.WriteLine(ncrop1 & ", " & DrainAg & ", " & CropR & ", " & CropC & ", " & CropW & ", " & CropH)
        ' The horizon arrays are dimensioned to index 7 and used from index 1, so at most seven
        ' horizons fit; a larger nhoriz throws IndexOutOfRangeException. Each of the six row lines
        ' that follow must hold at least nhoriz values.
        Dim nhoriz As Int32 = myStream.ReadLine
        Dim thk(7) As Int32
        Dim Dsp(52) As Int32
        Dim Dep(52) As Int32
        Dim bd(7) As Single
        Dim wp(7) As Single
        Dim fc(7) As Single
        Dim oc(7) As Single
        Dim san(7) As Single

        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nhoriz ' number of horizons in crop
            thk(cnt) = CInt(Crop(cnt - 1))
        Next

        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nhoriz ' number of horizons in crop
            bd(cnt) = CSng(Crop(cnt - 1))
        Next
        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nhoriz ' number of horizons in crop
            fc(cnt) = CSng(Crop(cnt - 1))
        Next

        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nhoriz ' number of horizons in crop
            wp(cnt) = CSng(Crop(cnt - 1))
        Next
        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nhoriz ' number of horizons in crop
            oc(cnt) = CSng(Crop(cnt - 1))
        Next
        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nhoriz ' number of horizons in crop
            san(cnt) = CSng(Crop(cnt - 1))
        Next

        For cnt As Int32 = 58 To 62
            line1 = myStream.ReadLine
        Next

        ' nperiods must not exceed 52, the upper bound of Dsp, Dep and the three crop parameter
        ' arrays.
        Dim nperiods As Int32 = myStream.ReadLine
        Dim CropCN(52) As Single
        Dim CropUSLEC(52) As Single
        Dim CropMANNING(52) As Single

        PRZM.WriteLine("***Record 6")
        PRZM.WriteLine(ncrop1 & ", " & nperiods & ", 0")


        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nperiods 'start month and day of each crop   periods
            Dsp(cnt) = CInt(Crop(cnt - 1))
        Next

        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nperiods 'start month and day of each crop   periods
            Dep(cnt) = CInt(Crop(cnt - 1))
        Next


        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nperiods
            CropCN(cnt) = CSng(Crop(cnt - 1))
        Next

        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nperiods
            CropUSLEC(cnt) = CSng(Crop(cnt - 1))
        Next

        line1 = myStream.ReadLine
        Crop = line1.Split(","c)
        For cnt As Int32 = 1 To nperiods
            CropMANNING(cnt) = CSng(Crop(cnt - 1))
        Next

        'FOR REVISED CHEMICAL EVALUATION, 9-25-08
        If chkCoverCrop.Checked Then
            ' When the cover-crop option is checked, every period's scenario values are
            ' overwritten with a fixed curve number, USLE C and Manning value; the lines read
            ' above then only fix the period count.
            For cnt As Int32 = 1 To nperiods
                CropCN(cnt) = 83
                CropUSLEC(cnt) = 0.001
                CropMANNING(cnt) = 0.11
            Next
        End If

        PRZM.WriteLine("***Record 7: date of provided crop parameters")
        ' Setting line1 to Nothing makes the concatenation start from an empty string, and each
        ' record ends with a comma after its last value.
        line1 = Nothing
        For cnt As Int32 = 1 To nperiods
            line1 = line1 & SysFun.FD(Dsp(cnt), 2, True, "0") & SysFun.FD(Dep(cnt), 2, True, "0") & ","
        Next
        PRZM.WriteLine(line1)

        PRZM.WriteLine("***Record 8: uslec")
        line1 = Nothing
        For cnt As Int32 = 1 To nperiods
            line1 = line1 & CropUSLEC(cnt) & ","
        Next
        PRZM.WriteLine(line1)

        PRZM.WriteLine("***Record 9: Manning's")
        line1 = Nothing
        For cnt As Int32 = 1 To nperiods
            line1 = line1 & CropMANNING(cnt) & ","
        Next
        PRZM.WriteLine(line1)

        PRZM.WriteLine("***Record 10: CN")
        line1 = Nothing
        For cnt As Int32 = 1 To nperiods
            line1 = line1 & CropCN(cnt) & ","
        Next
        PRZM.WriteLine(line1)

        PRZM.WriteLine("***Record 11: Number of crop periods that follow")

        ' Always writes 30 crop cycles, each with an emergence, a maturity and a harvest date.
        Dim nappper As Int32 = 30
        PRZM.WriteLine(nappper)
        PRZM.WriteLine("***Record 12: crop operation calendar")
        ' Year 61 is written as-is into each record; the Date values only serve to compare events
        ' within a cycle. A 29 February date throws ArgumentOutOfRangeException in a non-leap year
        ' such as 61.
        Dim year As Int32 = 61
        Dim hdate As Date
        Dim hdate1 As Date
        hdate = New Date(year, EMM, EMD)
        hdate1 = hdate
        For cnt As Int32 = 1 To nappper
            hdate = hdate1
            line1 = EMD & "," & EMM & "," & CStr(year) & ", "
            hdate1 = New Date(year, MAM, MAD)
            ' An event moves into the next year when its date would fall before the previous
            ' event. For example, emergence on 1 Nov and maturity on 1 Apr give 1,11,61 then
            ' 1,4,62, and a later harvest stays in 62.
            If hdate1 < hdate Then
                year = year + 1
                hdate1 = New Date(year, MAM, MAD)
            End If
            hdate = hdate1
            line1 = line1 & MAD & "," & MAM & "," & CStr(year) & ", "
            hdate1 = New Date(year, HAM, HAD)
            If hdate1 < hdate Then
                year = year + 1
                hdate1 = New Date(year, HAM, HAD)
            End If
            hdate = hdate1

            line1 = line1 & HAD & "," & HAM & "," & CStr(year) & ",  " & inicrop
            ' Computes the next cycle's emergence date, rolling the year forward if it falls
            ' before this harvest; hdate1 carries that date into the next iteration, where it
            ' becomes hdate.
            hdate1 = New Date(year, EMM, EMD)
            If hdate1 < hdate Then
                year = year + 1
                hdate1 = New Date(year, EMM, EMD)
            End If
            PRZM.WriteLine(line1)
        Next

        PRZM.WriteLine("***Record 13: irrflag, Tempflag, thermConducflag")
        Dim irrflag As Int32 = 0
        ' Irrigation is switched on only when the remapped value is positive, and Record 14 then
        ' repeats that value with the three irrigation values read above.
        If Itill > 0 Then irrflag = 2
        Dim tempflag As Int32 = 0
        Dim thermFlag As Int32 = 0
        PRZM.WriteLine(irrflag & ", " & tempflag & ", " & thermFlag)

        If irrflag > 0 Then
            PRZM.WriteLine("***Record 14")
            PRZM.WriteLine(Itill & ", " & htda & ", " & hadc & ", " & hafc & ", False, 0.0")
        End If

        If tempflag > 0 Then
            PRZM.WriteLine("***Record 15: Albedo, reflectivity, wind height, soil boundary layer")
            PRZM.WriteLine("0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2,0.2, 0.97, 10.0, 5")
            PRZM.WriteLine("***Record 16 Lower Boundary Temperature for 12 months")
            PRZM.WriteLine("17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5,17.5")
            PRZM.WriteLine("***Record 17  Q10, Soil Ref Temperature")
            PRZM.WriteLine(" 2.00,20")
        End If


        Dim matricpotFlxFlag As Int32 = 0
        PRZM.WriteLine("***Record 18: Number of horizons")
        PRZM.WriteLine(nhoriz)
        PRZM.WriteLine("*** Record 19")
        PRZM.WriteLine("*** #,thk, Del, Dsp,   bd,  W0,    FC,    WP,    oc, snd, cly,  tmp ")
        ' Each horizon row repeats fc in both the W0 and FC columns and puts san in the Del
        ' column; SAND1 and CLAY1 are the same for every horizon.
        For cnt As Int32 = 1 To nhoriz ' number of horizons in crop
            line1 = cnt & ", " & thk(cnt) & ", " & san(cnt) & ", " & matricpotFlxFlag & ", "
            line1 = line1 & bd(cnt) & ", " & fc(cnt) & ", " & fc(cnt) & ", " & wp(cnt) & ", " & oc(cnt) & ","
            line1 = line1 & SAND1 & "," & CLAY1 & ",17.5"
            PRZM.WriteLine(line1)
        Next


        PRZM.WriteLine("*** Record 20, New Runoff Extraction Parameters: rDepth, rDecline, Bypass")
        ' Records 20 and 21 copy the next two scenario lines; Record 21 gets "1.0" appended
        ' directly to the text read.
        line1 = myStream.ReadLine
        PRZM.WriteLine(line1)

        PRZM.WriteLine("*** Record 21: New Erosion Extraction Parameters: eDepth, eDecline")
        line1 = myStream.ReadLine
        PRZM.WriteLine(line1 & "1.0")

        PRZM.WriteLine("************ START OF CHEMICAL INPUTS ***************************")

        Dim numChem As Int32 = 1
        ' A degradate adds a second chemical, which gives every per-chemical record below a second
        ' column.
        If iDeg > 0 Then numChem = 2

        Call writePRZMINP_C1C2(UseRateAdj, AppData, numChem, PRZM, strScenario)


        PRZM.WriteLine("***Record C3: FILTRA,IPSCND,UPTKF,1IPSCND,1UPTKF,2IPSCND,2UPTKF ")
        Dim filtra As Int32 = 0
        ' UPTKF is forced to 0, so all three uptake slots are zero, while IPSCND comes from the
        ' scenario file.
        UPTKF = 0
        PRZM.WriteLine(filtra & ", " & IPSCND & ", " & UPTKF & ", " & IPSCND & ", " & UPTKF & ", " & IPSCND & ", " & UPTKF)

        If strScenario <> "CAImperviousRLF.scn" Then
            ' Only the first application whose method code CAM is 2, 3, 9 or 10 triggers Records
            ' C4 and C5; Exit For stops after it. If none matches, or the scenario is the
            ' impervious one, neither record is written.
            For cnt As Int32 = 1 To UseApps
                CAM = AppData(cnt, 4)
                Select Case CAM
                    Case 2, 3, 9, 10
                        For cnt1 As Int32 = 1 To numChem
                            PRZM.WriteLine("***Record C4 PLVKRT, PLDKRT, FEXTRC (Chem #" & cnt1 & ")")
                            PRZM.WriteLine(PLVKRT & ", " & PLDKRT & ", " & FEXTRC)
                        Next
                        If numChem > 1 Then
                            PRZM.WriteLine("***Record C5 PTRAN12, PTRAN13, PTRAN23")
                            PRZM.WriteLine(DKF & ", 0, 0")
                        End If
                        Exit For
                End Select
            Next
        End If

        PRZM.WriteLine("***Record C6: volatilization")
        Dim nocdl As Single = 0.0
        If Me.chkVOC.Checked = True Then
            ' CSng throws on non-numeric text in txtDAIR.
            nocdl = CSng(Me.txtDAIR.Text)
        End If

        ' Parent values come from PROPD row 0, with the second temperature term divided by 4184
        ' before formatting; the degradate line that follows uses row iDeg and a zero first field.
        PRZM.WriteLine(nocdl & "," & FS(PROPD(0, colHENRY), 8, 2, 2, True) & "," & FF(PROPD(0, colHEATHenry) / 4184, 8, 3, True, True))

        If numChem > 1 Then PRZM.WriteLine("0," & FS(PROPD(iDeg, colHENRY), 8, 2, 2, True) & "," & FF(PROPD(iDeg, colHEATHenry) / 4184, 8, 3, True, True))

        PRZM.WriteLine("*** Record C7: Kd1, Kd2, Kd3 for each horizon")
        For cnt As Int32 = 1 To nhoriz
            ' The parent Kd is either the user's KDsoil for every horizon or Me.KOC times the
            ' horizon's organic carbon over 100; for example, Koc 100 and oc 2 give 2. The
            ' impervious scenario uses KdIMP instead. The degradate column uses the local KOC from
            ' row iDeg, not Me.KOC.
            If Me.chkKD.Checked = True Then
                line1 = KDsoil & ","
            Else
                line1 = CStr(Me.KOC * oc(cnt) / 100) & ","
                If strScenario = "CAImperviousRLF.scn" Then
                    line1 = CStr(Me.KdIMP) & ","
                End If
            End If
            If numChem > 1 Then
                line1 = line1 & KOC * oc(cnt) / 100 & ","
            End If
            PRZM.WriteLine(line1)
        Next

        PRZM.WriteLine("*** Record C7A: N1, N2, N3 Freundlich Exponents for each horizon")

        ' Records C7A to C7E write fixed unit values, one column per chemical.
        For cnt As Int32 = 1 To nhoriz
            line1 = "1.0,"
            If numChem > 1 Then
                line1 += "1.0,"
            End If
            PRZM.WriteLine(line1)
        Next

        PRZM.WriteLine("*** Record C7B: Region 2 Freundlich Coefficient for each horizon")

        For cnt As Int32 = 1 To nhoriz
            line1 = "1,"
            If numChem > 1 Then
                line1 += "1,"
            End If
            PRZM.WriteLine(line1)
        Next

        PRZM.WriteLine("*** Record C7C: Region 2 Freundlich Exponents for each horizon")

        For cnt As Int32 = 1 To nhoriz
            line1 = "1,"
            If numChem > 1 Then
                line1 += "1,"
            End If
            PRZM.WriteLine(line1)
        Next

        PRZM.WriteLine("*** Record C7D: Lowest Concentration (mg/L) for Freundlich Exponent")
        PRZM.WriteLine("1.0e-12,")

        PRZM.WriteLine("*** Record C7E: Sorbed-Phase-Referenced Mass-Transfer Coefficient")
        line1 = "1,"
        If numChem > 1 Then
            line1 += "1,"
        End If
        PRZM.WriteLine(line1)


        PRZM.WriteLine("*** Record C8: Degradation Rates Aqueous, Sorbed, Gas")
        For cnt As Int32 = 1 To nhoriz
            ' 0.693 approximates ln 2, so each value is the first-order rate for half-life A1
            ' (parent) or B1 (degradate); for example, 10 gives 0.0693 for both the aqueous and
            ' sorbed phases.
            line1 = CStr(0.693 / A1) & "," & 0.693 / A1 & ",0,"
            If numChem > 1 Then
                line1 = line1 & CStr(0.693 / B1) & "," & 0.693 / B1 & ",0"
            End If
            PRZM.WriteLine(line1)
        Next

        PRZM.WriteLine("*** Record C9: Molar Conversions 1 to 2, 1 to 3, 2 to 3")
        For cnt As Int32 = 1 To nhoriz
            ' Every horizon gets the same DKS value, in the first and fourth fields.
            PRZM.WriteLine(DKS & ",0,0," & DKS & ",0,0")
        Next

        PRZM.WriteLine("********** OUTPUT SPECIFICATIONS ***********************")
        PRZM.WriteLine("*** Record U1")
        ' Six time series are requested by default; blnVFS adds the SWTR and IRRG series, for
        ' eight in total.
        Dim nout As Int32 = 6

        If blnVFS Then
            nout = 8
        End If

        PRZM.WriteLine(nout)

        PRZM.WriteLine("*** Record U2")
        PRZM.WriteLine("RUNF,0,TSER,   0,   0,    1.0")
        PRZM.WriteLine("ESLS,0,TSER,   0,   0,    1.0")
        PRZM.WriteLine("RFLX,1,TSER,   0,   0,   1.000")
        PRZM.WriteLine("EFLX,1,TSER,   0,   0,   1.000")
        ' Degradate fluxes are scaled by the ratio of the degradate's molecular weight to the
        ' parent's; for example, 150 over 300 gives 0.500. With no degradate, MW is 0.
        PRZM.WriteLine("RFLX,2,TSER,   0,   0," & FF((MW / Me.MWT), 8, 3, True, True))
        PRZM.WriteLine("EFLX,2,TSER,   0,   0," & FF((MW / Me.MWT), 8, 3, True, True))

        If blnVFS = True Then
            PRZM.WriteLine("SWTR,0,TSUM,   0,  20,    0.5")
            PRZM.WriteLine("IRRG,0,TSER,   0,   0,    1.0")
        End If

        Finally
        myStream.Close()
        myStream = Nothing
        PRZM.Close()
        PRZM = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Skips field simulation: converts the use rate or concentration into a loading per
    ''' application, writes it into the RFLX1 column of a synthetic PRZM5.ZTS covering 1961 through
    ''' 1990, then runs VVWM per chemical and passes the concentrations to PTI.
    ''' </summary>
    Private Sub AquaticMain(ByVal AppData(,) As Single)
        Dim fla As Int32

        Dim tmp1 As Single
        Dim tmp2 As Single
        Dim tmp3 As Single

        Dim rs1 As DAO.Recordset
        ' The scenario name is passed as a query parameter rather than concatenated into the SQL.
        ' The first matching row supplies area and depth_0, and an empty result leaves no current
        ' record to read.
        Dim qdf As DAO.QueryDef = dbase.CreateQueryDef("", "PARAMETERS pScenario Text ( 255 ); select * from receivingwater where scenarioname = pScenario")
        qdf.Parameters("pScenario").Value = Me.cbxReceivingWaterScenario.SelectedItem.ToString
        rs1 = qdf.OpenRecordset()
        tmp3 = rs1.Fields("area").Value
        tmp2 = rs1.Fields("depth_0").Value
        rs1.Close()
        qdf.Close()
        ' With the rate option, a use rate of 1000, an area of 10000 and AFIELD 10 give
        ' 1000*10000/10/1e9 = 0.001. The concentration option multiplies depth by area by UseConc
        ' and then divides by AFIELD and 1e11.
        If Me.obnUseRate.Checked = True Then
            tmp1 = UseRate * tmp3 / AFIELD / (10 ^ 9)
        Else
            tmp1 = tmp2 * tmp3 * UseConc / AFIELD / (10 ^ 11)  ' kg/ha  from ug/L
        End If

        Dim myStream As New StreamWriter(Me.APPPath & "\PL6\PRZM5.ZTS", False)

        myStream.WriteLine("an artifical PRZM output for aquatic evaluation, Alex Sample ")
        myStream.WriteLine()
        myStream.WriteLine("                   RUNF0         ESLS0         RFLX1         EFLX1         RFLX2         EFLX2")

        Dim sdate As New Date(1961, 1, 1)

        Dim line1 As String

        ' Writes one line per day from 1 Jan 1961 to 31 Dec 1990, with the year as an offset from
        ' 1900 (1961 becomes 61).
        While (sdate.Year <= 1990)

            line1 = CStr(sdate.Year - 1900)

            line1 = line1 & " " & SysFun.FD(sdate.Month, 2, True, " ") & " " & SysFun.FD(sdate.Day, 2, True, " ")
            Dim i As Int32
            ' When nothing matches, the For loop leaves i at UseApps + 1, which the test below
            ' uses to tell a match from no match. Matching compares day and month only, so each
            ' application recurs every year.
            For i = 1 To UseApps
                If sdate.Day = AppData(i, 1) And sdate.Month = AppData(i, 2) Then Exit For
            Next

            If i <= UseApps Then
                ' On application days only the third column, RFLX1, carries the loading tmp1;
                ' every other column stays zero.
                line1 = line1 & "           0.000         0.000    " & FS(tmp1, 14, 4, 2, True) & "      0.000         0.000         0.000    "
            Else
                line1 = line1 & "           0.000         0.000         0.000         0.000         0.000         0.000    "
            End If

            myStream.WriteLine(line1)
            sdate = sdate.AddDays(1)
        End While
        myStream.Close()
        myStream = Nothing

        ' CONC holds two values for each chemical index 0..nDeg and each day up to DAYS, with
        ' index 0 for the parent.
        Dim CONC(nDeg, DAYS, 1) As Double

        Array.Clear(CONC, 0, CONC.Length)

        ' Each degradate pass also rewrites the parent slice CONC(0, ...), because AquaticEval
        ' always stores the parent results.
        If nDeg > 0 Then
            For fla = 1 To nDeg
                'deg
                Call AquaticEval(CONC, fla, AppData)
            Next
        Else
            Call AquaticEval(CONC, 0, AppData)
        End If
        Call PTI(CONC)
    End Sub

    Sub RunVVWM(ByVal strScenario_PRZM As String, ByVal strMetFile As String, ByVal UseRateAdj As Single, ByVal AppData As Single(,), ByVal iDeg As Integer, ByVal strScenario_VVWM As String)

        ' Result paths depend on CHEMNAME_P and UsePattern; AquaticEval reads them back through
        ' resVVWMp and resVVWMd after this call returns.
        resVVWMp = Me.APPPath & "PL6\VVWM_" & CHEMNAME_P & UsePattern & "_Pday.txt"
        resVVWMd = Me.APPPath & "PL6\VVWM_" & CHEMNAME_P & UsePattern & "_Dday.txt"

        Call writeVVWMTransfer(strScenario_PRZM, strMetFile, UseRateAdj, AppData, iDeg, strScenario_VVWM)

        ' Old result files are removed first, so a failed run leaves no earlier results to be read
        ' back; the degradate file is removed only when a degradate is present.
        Call myDeleteFile2(Me.resVVWMp)
        If iDeg > 0 Then Call myDeleteFile2(Me.resVVWMd)
        ' Switches the working directory so the executable finds VVWMTransfer.txt by its bare
        ' name. Shell with Wait True blocks until VVWM exits, after which the directory is set
        ' back.
        My.Computer.FileSystem.CurrentDirectory = APPPath & "PL6\"
        Dim RetVal As Double
        RetVal = Shell(Me.exeVVWM & " VVWMTransfer.txt", AppWinStyle.Hide, True)
        My.Computer.FileSystem.CurrentDirectory = APPPath

    End Sub

    ''' <summary>
    ''' Runs VVWM, reads the parent results and, when iDeg &gt; 0, the degradate results, then
    ''' copies both daily columns into CONC at index 0 and index iDeg.
    ''' </summary>
    Private Sub AquaticEval(ByRef CONC As Double(,,), ByVal iDeg As Integer, ByVal AppData(,) As Single)

        ' Passes fixed scenario and weather names with zero rate adjustment; the receiving-water
        ' scenario comes from the form's current selection.
        Call RunVVWM("Aquatic", "w23232.dvf", 0.0, AppData, iDeg, cbxReceivingWaterScenario.SelectedItem.ToString)

        Dim VVWMCONCp(DAYS, 1) As Double
        Dim VVWMCONCd(DAYS, 1) As Double
        ' ReadVVWMDaily's result replaces the array just declared, and the copy loop below reads
        ' it from day 1 to DAYS.
        VVWMCONCp = ReadVVWMDaily(resVVWMp, 0, DAYS)
        If iDeg > 0 Then VVWMCONCd = ReadVVWMDaily(resVVWMd, 0, DAYS)

        'assume iDeg < 2
        For i As Integer = 1 To DAYS
            CONC(0, i, 0) = VVWMCONCp(i, 0)
            CONC(0, i, 1) = VVWMCONCp(i, 1)
            If iDeg > 0 Then
                CONC(iDeg, i, 0) = VVWMCONCd(i, 0)
                CONC(iDeg, i, 1) = VVWMCONCd(i, 1)
            End If
        Next
    End Sub
End Class
