' Runs vegetative filter strip and receiving-water calculations over the daily PRZM5.ZTS series
' and rewrites that file in place. VFSMODrun_old calls the external vfsm.exe once per runoff day.
' For each such day it writes the vfsm.* input files from soil, weather and ZTS values, waits for
' the program to finish, parses vfsm.owq, and feeds the results back into that day's row and into
' carry-over masses for the next runoff day. VFSMOD_SWAT applies closed-form runoff and sediment
' reduction percentages to each row instead. PONDMOD_VVWM runs VVWM and fills row columns with
' pond sediment and water-body values. All three read day i from index i+2 of the CRLF-split file,
' so the first three lines pass through untouched.
Imports System.IO

Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form

#Region "water body"

    ''' <summary>
    ''' Returns False before any file is opened when the use pattern is 30 or 40 or degradates
    ''' exist. Otherwise it needs the PRZM met file and PRZM5.ZTS to exist, and it returns True
    ''' after PRZM5.ZTS has been rewritten.
    ''' </summary>
    Private Function VFSMODrun_old(ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs) As Boolean
        Dim npart As Integer
        Dim p_ads, pd_sol As Double
        ' dwqlub and dq carry pesticide mass from one runoff event into the next; both start at
        ' zero for each call.
        Dim dwqlub, mfdOutR, dwvol, fph, qwo, dwqin, dwdeg, sden, mo As Double

        If UsePattern = 30 Or UsePattern = 40 Then
            MsgBox("VFS simulation for aquatic/rice uses is not developed yet.")
            Return False
        End If
        If nDeg > 0 Then
            MsgBox("VFS simulation for pesticide degradates is not developed yet.")
            Return False
        End If

        Dim vfsarea As Single
        Dim vfswidth As Single
        ' Side length of a square whose area is AFIELD*10000, used as the strip length and the
        ' source-area figures in the VFSMOD inputs.
        vfsarea = Math.Sqrt(AFIELD * 10000)
        ' Converts the width typed in feet to meters.
        vfswidth = CSng(txtVFSWidth.Text) / 3.28

        Dim mPRZMin_old As Single
        Dim suction, m, slope, bd1, fc1, OC, soilClay1, soilSand1, dimp, ks As Single
        Dim TextureClass As Integer
        ' Soil and slope properties for the current use pattern are read once here and reused for
        ' every event.
        Dim st1 As DAO.Recordset = dbase.OpenRecordset("select * from usepattern where UsePattern=" & UsePattern)
        ' Divides by 1000 and by 3600, the factors between mm/h and m/s.
        ks = Ksat1 / 1000 / 3600
        suction = st1.Fields("Suction").Value
        m = 0.4
        slope = st1.Fields("SLP").Value
        bd1 = st1.Fields("BD1").Value
        ' Porosity from bulk density with a particle density of 2.65; for example, bd1 = 1.325
        ' gives 0.5.
        dimp = 1 - bd1 / 2.65
        fc1 = st1.Fields("FC1").Value
        OC = st1.Fields("OC1").Value
        soilClay1 = st1.Fields("CLAY1").Value
        soilSand1 = st1.Fields("SAND1").Value
        TextureClass = st1.Fields("TextureClass").Value
        st1.Close()
        st1 = Nothing

        ' Maps the soil texture class to the npart code passed in vfsm.isd; an unlisted class
        ' shows a message and leaves npart at 0.
        Select Case TextureClass
            Case 12 ''clay
                npart = 1
            Case 4, 5, 8, 9, 11 ''silt loam, silt, silty clay loam, clay loam, silty clay
                npart = 2
            Case 1, 2, 3, 6, 7, 10 ''sand, loamy sand, sandy loam, loam, sandy clay loam, sandy clay
                npart = 5
            Case Else
                MsgBox("Unknown NPART!")
        End Select

        Dim lines() As String
        Dim line As String
        Dim temp() As String
        Dim s3, s4 As String
        Dim rain(0 To DAYS) As Single
        Dim conc(0 To DAYS) As Single
        Dim i, j, k, t, f As Integer

        Dim f1 As StreamReader
        ' Each met line gives rain from field 1 and conc from field 3, stored from index 1 so that
        ' array positions match ZTS day numbers.
        f1 = New StreamReader(APPPath + "\PL6\" + PRZMMetFile)
        i = 1
        While Not f1.EndOfStream
            line = f1.ReadLine()
            temp = line.Split(" ", 5, StringSplitOptions.RemoveEmptyEntries)
            rain(i) = CSng(temp(1))
            conc(i) = CSng(temp(3))
            i = i + 1
        End While
        f1.Close()

        Dim f2 As StreamWriter
        f2 = New StreamWriter(APPPath + "\VFSMOD\inputs\vfsm.ikw", False)
        f2.WriteLine("title")
        f2.WriteLine(vfsarea)
        ' Strip geometry line; the node count is Int(width*1.83), so a 10 m strip gives 18.
        f2.WriteLine(CStr(vfswidth) + " " + CStr(Int(vfswidth * 1.83)) + " 0.5 0.5 350 3 1 1")
        f2.WriteLine("1") ''NUMZONES
        f2.WriteLine(CStr(vfswidth) + " " + CStr(m) + " " + CStr(slope / 100)) ''width, manning roughness coefficient and slope
        f2.WriteLine("1") ''NUMSOILS
        f2.Close()

        Dim zts1 As StreamReader
        zts1 = New StreamReader(APPPath + "PL6\PRZM5.ZTS")
        line = zts1.ReadToEnd
        zts1.Close()
        ' After this split, day i sits at lines(i+2), behind three header lines.
        lines = Split(line, vbCrLf)

        Dim wb(0 To DAYS) As Double
        Dim dwt(0 To DAYS) As Double
        Dim q(0 To DAYS) As Double
        Dim runf(0 To DAYS) As Double
        Dim ero(0 To DAYS) As Double

        ' Setting q(0) to field capacity gives day 1 an antecedent water content, since each event
        ' reads q(i-1).
        q(0) = fc1
        ' Takes runoff water, sediment, runoff mass, erosion mass and soil water content from ZTS
        ' fields 3, 4, 5, 6 and 9.
        For i = 1 To DAYS
            temp = lines(i + 3 - 1).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            wb(i) = CDbl(temp(3))
            dwt(i) = CDbl(temp(4))
            runf(i) = CDbl(temp(5))
            ero(i) = CDbl(temp(6))
            q(i) = CDbl(temp(9))
        Next

        Dim plsconc, mPRZMin, mPRZMin_oldR, AFIELD_Trt, dq As Double
        ' Upper bound used later to scale down the dissolved mass kept in the strip.
        AFIELD_Trt = 0.02 * vfsarea * vfswidth
        dq = 0 'carry over in this day from previous day leak
        ' Progress is reported every 300 days; with DAYS = 1000 this happens at days 300, 600 and
        ' 900 (30, 60 and 90 percent).
        f = 300
        t = f ''used to display the statusBar

        Dim sw As New Stopwatch()
        Dim f5 As StreamWriter
        sw.Start()
        f5 = New StreamWriter(APPPath + "\VFSMOD\outputs\owqlog.csv", False)
        s4 = "day,mPRZMin(mg/m2),Inflow(m3),inSed(kg),Fph,dQ_Infil,dE,dV_Flow,dP(VFSMOD),dP(VFSLUO),mfd,mfp,mo"
        f5.WriteLine(s4)

        For i = 1 To DAYS
            If i = t Then
                worker.ReportProgress(CInt(i / DAYS * 100), sw.Elapsed)
                t = t + f
            End If
            ' Days with negligible runoff are skipped, so their ZTS rows stay unchanged and they
            ' add nothing to the carry-over.
            If wb(i) * 10 <= 0.0001 Then Continue For
            s4 = CStr(i) + ","
            ' Storm duration in hours is 12 on dry days, otherwise round(rain*5) clamped to 1..24.
            ' Rain 3.0 gives 15 hours, and rain 0.05 rounds to 0 and becomes 1.
            If rain(i) = 0 Then
                mPRZMin_old = 12
            Else
                mPRZMin_old = Math.Round(rain(i) * 10 / 2)
                If (mPRZMin_old = 0) Then mPRZMin_old = 1
                If (mPRZMin_old > 24) Then mPRZMin_old = 24
            End If
            f2 = New StreamWriter(APPPath + "\VFSMOD\inputs\vfsm.irn", False)
            ' Constant rain intensity held from time 0 to the end of the storm.
            s3 = SysFun.FS(rain(i) / 100 / (3600 * mPRZMin_old), 8, 2, 2, True)
            f2.WriteLine("2 " + s3)
            f2.WriteLine("0 " + s3)
            f2.WriteLine(CStr(mPRZMin_old * 3600) + " " + s3)
            f2.Close()

            f2 = New StreamWriter(APPPath + "\VFSMOD\inputs\vfsm.iro", False)
            f2.WriteLine(CStr(vfsarea) + " " + CStr(vfsarea))
            ' Mean runoff inflow rate over the storm duration across the whole field area.
            mPRZMin_oldR = wb(i) / 100 / (3600 * mPRZMin_old) * AFIELD * 10000
            ''number of conc has to match to number of flow
            Const mthd As Integer = 3
            ' Method 3 writes a triangular hydrograph peaking at half the duration with twice the
            ' mean rate. Its area, 0.5 × duration × 2 × rate, equals the uniform inflow volume.
            Select Case mthd
                Case 2
                    s3 = SysFun.FS(mPRZMin_oldR * 1, 10, 4, 2, True)
                    f2.WriteLine("2 " + s3)
                    f2.WriteLine("0 " + s3)
                    f2.WriteLine(CStr(mPRZMin_old * 3600) + " " + s3)
                Case 3
                    s3 = SysFun.FS(mPRZMin_oldR * 2, 10, 4, 2, True)
                    f2.WriteLine("3 " + s3)
                    f2.WriteLine("0 0")
                    f2.WriteLine(CStr(mPRZMin_old / 2 * 3600) + " " + s3)
                    f2.WriteLine(CStr(mPRZMin_old * 3600) + " 0")
            End Select
            f2.Close()

            f2 = New StreamWriter(APPPath + "\VFSMOD\inputs\vfsm.isd", False)
            ' Sediment input line: npart, a sand-derived value, sediment concentration (sediment
            ' over runoff volume) and porosity.
            s3 = CStr(npart) + " " + CStr(soilSand1 * 0.46 / 100)
            s3 = s3 + " " + CStr(dwt(i) / (wb(i) * AFIELD * 100)) + " " + CStr(dimp)
            f2.WriteLine(s3)
            f2.Close()

            f2 = New StreamWriter(APPPath + "\VFSMOD\inputs\vfsm.iso", False)
            ' Soil infiltration line; the antecedent water content comes from the previous day,
            ' q(i-1).
            s3 = SysFun.FS(ks, 8, 2, 2, True) + " "
            s3 = s3 + CStr(suction / 1000) + " "  ''averaged suction
            s3 = s3 + CStr(dimp) + " " + CStr(q(i - 1)) + " 0 0.5" ''ks, suction, porosity, volumetric water content right before the storm
            f2.WriteLine(s3)
            f2.Close()

            ' Finds the next runoff day. If none exists, the loop runs out and leaves j = DAYS+1,
            ' which the code below tests.
            For j = i + 1 To DAYS
                If wb(j) * 10 <= 0.0001 Then Continue For
                Exit For
            Next

            ' Pesticide load is scaled by 1e7 and logged before the carried dissolved mass is
            ' added, so the log shows only this day's own load.
            mPRZMin = (runf(i) + ero(i)) * 10000000
            s4 = s4 + CStr(mPRZMin) + ","
            mPRZMin += dwqlub
            plsconc = runf(i) / wb(i)
            f2 = New StreamWriter(APPPath + "\VFSMOD\inputs\vfsm.iwq", False)
            f2.WriteLine("1")
            ' Partition coefficient Kd = KOC × OC/100, the same factor used below to split masses.
            f2.WriteLine("0 " + CStr(KOC * OC / 100))
            f2.WriteLine(soilClay1)
            ' With no later runoff day there is no inter-event period, so the degradation block is
            ' switched off with 0.
            If j > DAYS Then
                f2.WriteLine("0")
            Else
                f2.WriteLine("1")
                s3 = CStr(j - i) + " "
                s3 = s3 + CStr(AERO) + " " + CStr(fc1) + " "
                s3 = s3 + SysFun.FS(mPRZMin, 8, 2, 2, True) + " 2"
                f2.WriteLine(s3)
                s3 = Nothing
                ' Writes one value per day from i through j-1, covering the days until the next
                ' event.
                For k = i To j - 1
                    s3 = s3 + CStr(conc(k)) + " "
                Next
                f2.WriteLine(s3)
                s3 = Nothing
                For k = i To j - 1
                    s3 = s3 + CStr(q(k)) + " "
                Next
                f2.WriteLine(s3)
            End If
            f2.Close()

            ' vfsm.exe runs hidden from the VFSMOD folder; the True argument blocks until it
            ' exits, so vfsm.owq is complete before parsing. The working directory is restored
            ' afterwards.
            My.Computer.FileSystem.CurrentDirectory = APPPath + "VFSMOD\"
            Shell("vfsm.exe vfsm.prj", AppWinStyle.Hide, True)
            My.Computer.FileSystem.CurrentDirectory = APPPath

            Dim line1() As String
            Dim f3 As StreamReader

            f3 = New StreamReader(APPPath + "VFSMOD\outputs\vfsm.owq")
            ' Parsing keys on exact header lines and reads a fixed number of lines after each, so
            ' the report layout must match these counts.
            Do While Not (f3.EndOfStream)
                line = f3.ReadLine()
                If line = " Outputs for Water Quality" Then
                    line = f3.ReadLine() ''blank line
                    line = f3.ReadLine() ''Pesticide load out in runoff
                    ' Only the first number on each line is kept; the rest of the line is ignored.
                    line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    s4 = s4 + line1(0) + ","
                    qwo = CDbl(line1(0))
                    line = f3.ReadLine() ''Pesticide load out in infiltration
                    line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    s4 = s4 + line1(0) + ","
                    dwqin = CDbl(line1(0))
                    line = f3.ReadLine() ''Amount of pesticide deposited on soil surface in runoff
                    line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    s4 = s4 + line1(0) + ","
                    line = f3.ReadLine() ''Amount of pesticide deposited on soil surface in infiltration
                    line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    s4 = s4 + line1(0) + ","
                    ' The second deposition value is a percentage turned into the fraction fph.
                    fph = CDbl(line1(0)) / 100
                    line = f3.ReadLine() ''Amount of pesticide lost by volatilization
                    line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    If line1(0) = "-Infinity" Then MsgBox("-Infinity")
                    s4 = s4 + line1(0) + ","
                    dwvol = CDbl(line1(0)) / 100
                    ' The volatilization fraction also scales this day's sediment value in dwt.
                    dwt(i) *= (1 - dwvol)

                    line = f3.ReadLine() ''Amount of pesticide removed by degradation
                    line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    s4 = s4 + line1(0) + ","
                    dwdeg = CDbl(line1(0)) / 100
                    ' The runoff water value is replaced by the VFSMOD outflow, reduced by the
                    ' degradation fraction.
                    wb(i) = (1 - dwdeg) * qwo * 100 / 100000
                    line = f3.ReadLine()
                    line = f3.ReadLine()
                    line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    s4 = s4 + line1(0) + ","
                Else
                    ' The normalized section gives the sediment yield mo, the silt particle load
                    ' sden and the runoff volume mfdOutR.
                    If line = " Normalized values by source area:" Then
                        line = f3.ReadLine() ''(kg/ha)
                        line = f3.ReadLine() ''Sediment load in particles <0.053 mm (kg / ha) 
                        line = f3.ReadLine() ''Sediment load in particles of from 0.053 to 0.212 mm (kg / ha) 
                        line = f3.ReadLine() ''Sediment yield (kg / ha)
                        line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                        mo = CDbl(line1(0))
                        line = f3.ReadLine() ''Gravel load (kg / ha)
                        line = f3.ReadLine() ''Sand particles (kg / ha)
                        line = f3.ReadLine() ''Silt particles (kg / ha)
                        line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                        sden = CDbl(line1(0))
                        line = f3.ReadLine() ''Runoff volume (m3 / ha)
                        line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                        mfdOutR = CDbl(line1(0))
                        Continue Do
                    Else
                        ' Reaching the outflow partition block ends parsing. p_ads and pd_sol are
                        ' the first two values, each divided by 1e12.
                        If line = " Pesticide mass partition for outflow" Then
                            line = f3.ReadLine() ''(kg)
                            line = f3.ReadLine() ''Adsorbed to sediment particles smaller than 0.053 mm
                            line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                            p_ads = CDbl(line1(0)) / (10 ^ 12)
                            line = f3.ReadLine() ''Adsorbed to sediment particles >= 0.053 mm and < 0.212 mm 
                            line1 = line.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                            pd_sol = CDbl(line1(0)) / (10 ^ 12)
                            Exit Do
                        End If
                    End If
                End If
            Loop
            f3.Close()

            ' This branch replaces the VFSMOD pesticide outflow with a mass balance, and is used
            ' only when there is incoming mass.
            If chkVFSLUO.Checked And mPRZMin > 0 Then
                Dim mfd As Double = (runf(i) * 10 ^ 7 + dwqlub) * fph
                Dim mfp As Double = ero(i) * 10 ^ 7 * dwvol
                ' The mass leaving the strip is the inflow minus the deposited dissolved and
                ' sediment parts, floored at zero so it cannot go negative.
                mo = mPRZMin - mfd - mfp
                If mo < 0 Then mo = 0
                Dim mfdOut As Double
                ' Example: mPRZMin = 100, mfd = 30 and mfp = 10 give mo = 60 and a logged removal
                ' of 40 percent.
                Dim Percent_Product As Double = 1 - mo / mPRZMin
                s4 = s4 + CStr(Percent_Product * 100) + ","
                s4 = s4 + CStr(mfd) + "," + CStr(mfp) + "," + CStr(mo) + ","
                ' Scales mo back down to ZTS units before splitting it into runoff and erosion
                ' mass.
                mo = mo / 10 ^ 7

                Dim VS1 As Double = qwo * (1 - dwdeg) * 1000
                Dim VS2 As Double = dwqin * (1 - dwvol)
                ' Splits mo between water and sediment as VS1/(VS1+Kd·VS2). With VS1 = 1 and
                ' Kd·VS2 = 1, each gets half. When both volumes are zero, both masses are set to
                ' zero, which avoids a division by zero.
                If VS1 = 0 And VS2 = 0 Then
                    runf(i) = 0
                    ero(i) = 0
                Else
                    runf(i) = mo * VS1 / (VS1 + KOC * OC / 100 * VS2)
                    ero(i) = mo - runf(i)
                End If
                ' If fph·qwo exceeds AFIELD_Trt, the retained dissolved mass is scaled by
                ' AFIELD_Trt/(fph·qwo).
                If fph * qwo > 0 Then mfd *= Math.Min(AFIELD_Trt, fph * qwo) / (fph * qwo)
                mfdOut = mfd + mfp + dq
                ' Scales the retained total by runoff volume over silt load, skipped when sden is
                ' zero so there is no division by zero.
                If sden = 0 Then mfdOut = mfdOut Else mfdOut *= mfdOutR / sden
                ' Splits the retained mass by the water content on day j-1. When j = DAYS+1 this
                ' reads q(DAYS), which is still in range.
                mfd = mfdOut * q(j - 1) / (q(j - 1) + KOC * OC / 100 * bd1)
                mfp = mfdOut - mfd
                ' The dissolved part is added to the next event's inflow, and the sorbed part
                ' joins the next event's retained total.
                dwqlub = mfd
                dq = mfp
            Else
                ' Without VFSLUO, the parsed VFSMOD values are used directly; mfdOutR becomes the
                ' carry-over and the two partition masses replace the runoff and erosion masses.
                s4 = s4 + ",,," + CStr(mo) + ","
                dwqlub = mfdOutR
                runf(i) = p_ads
                ero(i) = pd_sol
            End If
            f5.WriteLine(s4)

            ' Rebuilds the day's row. The split limit of 10 puts the rest of the line in line1(9),
            ' which is then dropped. Fields 7 and 8 are written as zero.
            line1 = lines(i + 3 - 1).Split(" ", 10, StringSplitOptions.RemoveEmptyEntries)

            line1(0) = SysFun.FD(line1(0), 2, True, " ")
            line1(1) = SysFun.FD(line1(1), 3, True, " ")
            line1(2) = SysFun.FD(line1(2), 3, True, " ") + "      "
            line1(3) = SysFun.FS(wb(i), 14, 4, 3, True)
            line1(4) = SysFun.FS(dwt(i), 14, 4, 3, True)
            line1(5) = SysFun.FS(runf(i), 14, 4, 3, True)
            line1(6) = SysFun.FS(ero(i), 14, 4, 3, True)
            line1(7) = SysFun.FS(0, 14, 4, 3, True)
            line1(8) = SysFun.FS(0, 14, 4, 3, True)
            line1(9) = Nothing
            ' Joining with no separator relies on the fixed widths from FD/FS to keep the columns
            ' aligned.
            lines(i + 3 - 1) = Join(line1, Nothing)
        Next
        f5.Close()

        sw.Stop()
        line = Join(lines, vbCrLf)
        ' Overwrites the whole file; skipped days keep their original text.
        f2 = New StreamWriter(APPPath + "PL6\PRZM5.ZTS", False)
        f2.Write(line)
        f2.Close()
        f2 = Nothing
        Return True
    End Function

    '' VFSMOD_SWAT approach
    Private Sub VFSMOD_SWAT()
        ' Reduces each runoff row by filter-strip runoff and sediment reduction percentages that
        ' depend on the flow-loading ratio, Ksat1 and the field split between sheet flow,
        ' concentrated flow and channel. Rows are read and written in place with no external
        ' program.
        Dim vfsarea, vfswidth, wlenght As Single

        vfsarea = Math.Sqrt(AFIELD * 10000)
        Dim conf, chf As Single
        conf = CSng(txtVFScon.Text)
        chf = CSng(txtVFSch.Text)
        vfswidth = CSng(txtVFSWidth.Text) / 3.28
        wlenght = vfsarea / vfswidth
        Dim oldtodayold, inifcon, inifch As Single
        ' Splits AFIELD into three shares that add up to AFIELD. For example, conf = 0.3 and chf =
        ' 0.5 give 0.7, 0.15 and 0.15 of AFIELD.
        oldtodayold = (1 - conf) * AFIELD
        inifcon = (1 - chf) * conf * AFIELD
        inifch = conf * chf * AFIELD

        Dim revisedconc As Single
        ' Strip areas receiving the two flow types take 90 and 10 percent of AFIELD divided by the
        ' strip length.
        revisedconc = AFIELD * 0.9 / wlenght
        Dim revisedchannel As Single
        revisedchannel = AFIELD * 0.1 / wlenght

        Dim zts1 As StreamReader
        zts1 = New StreamReader(APPPath + "PL6\PRZM5.ZTS")
        Dim line As String
        line = zts1.ReadToEnd
        zts1.Close()
        Dim lines() As String
        lines = Split(line, vbCrLf)
        Dim temp() As String

        Dim i As Integer
        Dim rain, con, runf, elb, elbch As Double
        Dim coefCr, coefQr As Double
        Dim conc, ch, elbc, chc As Double

        Dim f3 As StreamWriter
        For i = 1 To DAYS
            ' Field 3 is taken as the daily water depth; the split limit of 10 keeps any trailing
            ' text in temp(9).
            temp = lines(i + 3 - 1).Split(" ", 10, StringSplitOptions.RemoveEmptyEntries)
            rain = CDbl(temp(3))
            con = rain * 10
            If con <= 0.0001 Then
                Continue For
            End If

            ' Loading ratios: depth times contributing area divided by receiving strip area, one
            ' for each flow path.
            coefCr = con * oldtodayold / revisedconc
            coefQr = con * inifcon / revisedchannel
            runf = CDbl(temp(4))
            elb = runf * 1000 * oldtodayold / AFIELD / (revisedconc * 10000)
            elbch = runf * 1000 * inifcon / AFIELD / (revisedchannel * 10000)
            ' Runoff reduction percent falls with the logarithm of the loading ratio and rises
            ' with ln(Ksat1), clamped to 0..100.
            conc = (109.2 - 24.7 * (Math.Log(coefCr)) + 21.83 * (Math.Log(Ksat1)))
            conc = Math.Min(conc, 100)
            conc = Math.Max(conc, 0)
            ch = (109.2 - 24.7 * (Math.Log(coefQr)) + 21.83 * (Math.Log(Ksat1)))
            ch = Math.Min(ch, 100)
            ch = Math.Max(ch, 0)

            ' Area-weighted reduction divided by the whole AFIELD, so the channel share counts as
            ' zero reduction. With 50 percent on both paths and conf = 0.3, chf = 0.5, the result
            ' is 50 × 0.85 = 42.5.
            Dim Avg_conc As Double = (conc * oldtodayold + ch * inifcon) / AFIELD
            ' Sediment reduction percent, lowered by sediment loading and raised by the runoff
            ' reduction, clamped to 0..100.
            elbc = (79 - 1.04 * elb + 0.213 * conc)
            elbc = Math.Min(elbc, 100)
            elbc = Math.Max(elbc, 0)
            chc = (79 - 1.04 * elbch + 0.213 * ch)
            chc = Math.Min(chc, 100)
            chc = Math.Max(chc, 0)
            Dim Avg_ch As Double
            Avg_ch = (elbc * oldtodayold + chc * inifcon) / AFIELD

            ' Fields 4, 6 and 8 are scaled by the sediment-side average and fields 5 and 7 by the
            ' runoff-side average. elb above uses field 4 before it is reduced.
            temp(4) = SysFun.FS(runf * (1 - Avg_ch / 100), 14, 4, 2, True)
            temp(5) = SysFun.FS(CDbl(temp(5)) * (1 - Avg_conc / 100), 14, 4, 2, True)
            temp(6) = SysFun.FS(CDbl(temp(6)) * (1 - Avg_ch / 100), 14, 4, 2, True)
            temp(7) = SysFun.FS(CDbl(temp(7)) * (1 - Avg_conc / 100), 14, 4, 2, True)
            temp(8) = SysFun.FS(CDbl(temp(8)) * (1 - Avg_ch / 100), 14, 4, 2, True)
            ' Fields are padded to fixed widths because the join below uses no separator.
            temp(1) = SysFun.FD(temp(1), 3, True, " ")
            temp(2) = SysFun.FD(temp(2), 3, True, " ") + "      "
            temp(3) = SysFun.FD(temp(3), 14, True, " ")
            ' A leading space keeps the carried-over remainder of the line separated from field 8.
            If temp.Length > 9 Then temp(9) = " " + temp(9)
            lines(i + 3 - 1) = Join(temp, Nothing)
        Next
        line = Join(lines, vbCrLf)

        ' Rewrites PRZM5.ZTS in full; days below the runoff threshold keep their original lines.
        f3 = New StreamWriter(APPPath + "PL6\PRZM5.ZTS", False)
        f3.Write(line)
        f3.Close()
        f3 = Nothing
    End Sub

    ''' <summary>
    ''' Runs VVWM for the chosen sediment-basin scenario. It then writes pond sediment load, water
    ''' volume and sorbed masses into ZTS fields 4 to 8 for each day with water.
    ''' </summary>
    Private Sub PONDMOD_VVWM(ByVal curScenario As String, ByVal PRZMMetFileTemp As String, ByVal UseRateAdj As Single, ByVal AppData As Single(,), ByVal iDeg As Integer)
        Dim line As String
        Dim lines() As String
        Dim resLines() As String
        Dim temp() As String
        Dim i As Integer
        Dim f1 As StreamReader
        Dim f2 As StreamWriter
        Dim psfraction, mass_sediment, mass_waterbody, VA_vfs As Double
        Dim AREACWET, SUSED, FROC1 As Single
        Dim VA As Double
        Dim rain As Double

        ' VVWM must finish before the reads below, because its result files resVVWMp and resVVWMd
        ' are read next.
        RunVVWM(curScenario, PRZMMetFile, UseRateAdj, AppData, iDeg, cbxSedimentBasinScenario.SelectedItem.ToString)

        f1 = New StreamReader(APPPath + "PL6\PRZM5.ZTS")
        line = f1.ReadToEnd
        f1.Close()
        lines = Split(line, vbCrLf)

        f1 = New StreamReader(resVVWMp)
        line = f1.ReadToEnd
        f1.Close()
        resLines = Split(line, vbCrLf)
        Dim dptotal(0 To DAYS, 0 To 2) As Double
        ' Day i is on result line i+4; field 1 holds the daily value used for the parent compound.
        For i = 1 To DAYS
            line = resLines(i + 5 - 1)
            temp = line.Split(" ", 3, StringSplitOptions.RemoveEmptyEntries)
            dptotal(i, 1) = CDbl(temp(1))
        Next
        ' Column 2 is filled only when degradates exist, so otherwise it stays 0 and VA and
        ' mass_waterbody come out as zero.
        If nDeg > 0 Then
            f1 = New StreamReader(resVVWMd)
            line = f1.ReadToEnd
            f1.Close()
            resLines = Split(line, vbCrLf)
            For i = 1 To DAYS
                line = resLines(i + 5 - 1)
                temp = line.Split(" ", 3, StringSplitOptions.RemoveEmptyEntries)
                dptotal(i, 2) = CDbl(temp(1))
            Next
        End If

        Dim rs1 As DAO.Recordset
        ' Apostrophes in the scenario name are doubled so the name stays a single SQL string
        ' literal.
        rs1 = dbase.OpenRecordset("select * from receivingwater where scenarioname ='" & Replace(cbxSedimentBasinScenario.SelectedItem.ToString, "'", "''") & "'")
        AREACWET = rs1.Fields("area").Value
        FROC1 = rs1.Fields("FROC1").Value
        SUSED = rs1.Fields("SUSED").Value
        rs1.Close()
        rs1 = Nothing

        For i = 1 To DAYS
            line = lines(i + 3 - 1)
            ' With a split limit of 9, temp(8) holds the rest of the line and is replaced below.
            temp = line.Split(" ", 9, StringSplitOptions.RemoveEmptyEntries)
            rain = CDbl(temp(3))
            If rain * 10 <= 0.0001 Then
                Continue For
            End If
            ' Sediment volume is depth/100 × area × SUSED/1e6; for example, depth 2, area 1000 and
            ' SUSED 50000 give 1.
            psfraction = rain / 100 * AREACWET * (SUSED / 1000000)
            ' Field 4 carries the pond sediment volume, and fields 5 to 8 the VVWM-scaled water
            ' volumes with their sorbed masses (parent with KOC, degradate with its own KOC).
            VA_vfs = (rain / 100) * AREACWET * (dptotal(i, 1) * 1000) / (AFIELD * 10000 * 10000)
            VA = (rain / 100) * AREACWET * (dptotal(i, 2) * 1000) / (AFIELD * 10000 * 10000)
            mass_sediment = VA_vfs * (SUSED / 1000000.0) * (KOC * FROC1)
            mass_waterbody = VA * (SUSED / 1000000.0) * (PROPD(iDeg, colKOC) * FROC1)
            temp(1) = SysFun.FD(temp(1), 3, True, " ")
            temp(2) = SysFun.FD(temp(2), 3, True, " ")
            temp(3) = SysFun.FD(temp(3), 20, True, " ")
            temp(4) = SysFun.FS(psfraction, 14, 4, 2, True)
            temp(5) = SysFun.FS(VA_vfs, 14, 4, 2, True)
            temp(6) = SysFun.FS(mass_sediment, 14, 4, 2, True)
            temp(7) = SysFun.FS(VA, 14, 4, 2, True)
            temp(8) = SysFun.FS(mass_waterbody, 14, 4, 2, True)
            lines(i + 3 - 1) = Join(temp, Nothing)
        Next

        line = Join(lines, vbCrLf)
        f2 = New StreamWriter(APPPath + "PL6\PRZM5.ZTS", False)
        f2.Write(line)
        f2.Close()
        f2 = Nothing
    End Sub

#End Region

    Private Sub btnEditSedimentBasin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditSedimentBasin.Click
        ' dialog_normalclose is set before the scenario editor opens, with the current scenario
        ' name and the combo box passed in.
        Me.dialog_normalclose = -1
        Call frmReceivingWater.LoadScenario(dbase, cbxSedimentBasinScenario.Text, cbxSedimentBasinScenario)
    End Sub


    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closes the main form.
        Me.Close()
    End Sub

End Class
