' Simulates water and sediment moving down a trapezoidal channel strip split into n cells of
' length dx, stepping through time by dt. VDDHYDrun reads soil, weather and per-day runoff and
' sediment inputs, then calls VDDHYDday for each day whose runoff passes a small threshold.
' VDDHYDday builds an inflow hydrograph and, at every time step, sweeps the cells from upstream to
' downstream. For each cell it calls Rthflw6 for depth, which uses Green_Ampt for infiltration and
' Geometry for section properties, and Rthsed for sediment. All routines share module-level state:
' the geometry and soil parameters, the per-node arrays y, cuminf and cy, and dt, dx, n and omega.
' AssignSoilProperty and the channel fields must therefore be set before routing, and VDDHYDday
' re-sizes the arrays for each day.
Imports System.Math

Module OpenChannel

    ' open channel GEO & HYD params
    Dim ch_s, ch_n, ch_w, chside, psidt, Ke, Suction As Double
    Dim part_diam, sig_g As Double
    ''' <summary>
    ''' Per-node arrays indexed 0..n: y holds depth, cuminf holds cumulative infiltration and cy
    ''' holds sediment concentration, with node 0 as the upstream boundary.
    ''' </summary>
    Dim y(), cuminf(), cy() As Double
    ''' <summary>
    ''' Time weighting used in the Rthflw6 residual and Newton slope; 0.5 weights the old and new
    ''' time levels equally.
    ''' </summary>
    Dim omega As Single
    ''' <summary>
    ''' TT is the simulated duration in seconds, VL the channel length that sets n = CInt(VL/dx),
    ''' and sgp the specific gravity in the settling and transport formulas.
    ''' </summary>
    Dim TT, VL, sgp As Double
    Dim n, dx, dt, NBCROFF As Integer
    ''' <summary>
    ''' A value below 1 makes AssignSoilProperty pick the class itself from FC1 and WP1.
    ''' </summary>
    Dim TextureClass As Integer
    ''' <summary>
    ''' Takes a wave speed cc = ch_s^0.3/ch_n^0.6·(Qin/ch_w)^0.4 and sets dt1 so the wave crosses a
    ''' third of VL. It keeps the smaller of that and dtin, shows cc, dt1, the suggested dx = cc·dt1
    ''' and the current dx in a message box, and returns dt1.
    ''' </summary>
    Private Function Timeinterval(ByVal Qin As Double, ByVal dtin As Integer)
        Dim cc As Double
        cc = (ch_s ^ 0.3 / ch_n ^ 0.6 * (Qin / ch_w) ^ 0.4)
        Dim dt1 As Double = VL / 3 / cc
        dt1 = Min(dtin, dt1)
        Dim msg As String
        msg = "c=" + SysFun.FF(cc, 5, 1, True, True) + " and dt=" + SysFun.FF(dt1, 5, 1, True, True)
        msg += vbCr + "suggested dx=" + SysFun.FF(cc * dt1, 5, 1, True, True)
        msg += vbCr + "current dx=" + CStr(dx)
        MsgBox(msg)
        Timeinterval = dt1
    End Function
    ''' <summary>
    ''' Fixed test case with a triangular channel (ch_w = 0) fed a constant 0.0063 for 10800 s,
    ''' writing every node's depth ×100 as one row per step. With dt = 10 and dx = 5, BCR gets slots
    ''' 0..1080 and n = CInt(146/5) = 29.
    ''' </summary>
    Sub FlowRouting()
        omega = 0.5
        chside = 2.5
        ch_s = 0.03
        ch_n = 0.1 : ch_w = 0
        VL = 146
        Ke = 6.055555555555555E-06
        psidt = Ke * 0.2

        Dim Qin1 As Double = 0.0063
        Dim Geo() As Double
        TT = 10800 : dt = 10 : dx = 5
        Dim BCR(CInt(TT / dt)) As Double
        n = CInt(VL / dx)
        ReDim y(n) : ReDim cuminf(n)
        ' The index i/dt maps seconds to a slot, so 0, 10, …, 10800 s fill slots 0 to 1080.
        For i As Integer = CInt(0) To CInt(TT) Step dt
            Dim i_1 As Integer = i / dt
            BCR(i_1) = Qin1
        Next
        Dim writer As New System.IO.StreamWriter("d:\temp.txt", False)
        Dim Qinjm1, Qin_j As Double
        For k As Integer = CInt(dt) To CInt(TT) Step dt
            Dim k_1 As Integer = k / dt
            For j As Integer = 1 To n
                If (j = 1) Then
                    ' Only the first cell's upstream depth comes from Manning's equation for the
                    ' boundary inflow; later cells take the depth just solved for the cell before
                    ' them.
                    y(0) = SysFun.NR_Manning(BCR(k_1), ch_n, ch_s, ch_w, chside)
                    Geo = Geometry(y(0))
                    Qinjm1 = y(0)
                Else
                    Qinjm1 = Qin_j
                End If
                Qin_j = Rthflw6(j, Qinjm1)
                ' Rthflw6 reads y(j-1) as the previous step's upstream depth, so y(j-1) is
                ' overwritten only after that call; reversing the order would mix time levels.
                If (j > 1) Then y(j - 1) = Qinjm1
            Next
            y(n) = Qin_j
            Dim msg As String = Nothing
            For j As Integer = 0 To n
                msg += SysFun.FF((y(j)) * 100, 5, 2, True, True) + ","
            Next
            writer.WriteLine(msg) : writer.Flush()
        Next
        writer.Close()
    End Sub
    ''' <summary>
    ''' Returns {depth, area, hydraulic radius, sqrt(ch_s)/ch_n·A·R^(2/3)} for bottom width ch_w and
    ''' side slope chside, so element 3 is Manning's discharge. A depth of exactly 0 returns zeros,
    ''' avoiding 0/0 in the radius. Example: ch_w = 0.5, chside = 2.5, y = 0.1 gives A = 0.075,
    ''' perimeter 0.5 + 0.1·2·sqrt(7.25) ≈ 1.0385 and R ≈ 0.0722.
    ''' </summary>
    Private Function Geometry(ByVal yin As Double) As Double()
        Dim geos(3), Area, chperimeter, radiushydr, Velocity As Double
        If (yin = 0) Then
            Geometry = geos
            Exit Function
        End If
        Area = ch_w * yin + chside * yin ^ 2
        chperimeter = (2.0 * Sqrt(1 + chside ^ 2))
        chperimeter = ch_w + (yin * chperimeter)
        radiushydr = Area / chperimeter
        Velocity = Sqrt(ch_s) / ch_n * Area * radiushydr ^ (2.0 / 3.0)
        geos(0) = yin
        geos(1) = Area
        geos(2) = radiushydr
        geos(3) = Velocity
        Geometry = geos
    End Function
    ''' <summary>
    ''' Green–Ampt infiltration for cell jrch over one step, with yc as the new upstream depth and
    ''' y(jrch) as the cell's old depth. It updates cuminf(jrch) and returns the rate Ke·(1 +
    ''' psidt/F), or −1 when the cell runs dry.
    ''' </summary>
    Private Function Green_Ampt(jrch As Integer, yc As Double) As Double
        Dim gacum, gadt, gakh, avh As Double
        avh = (yc + y(jrch)) / 2.0
        gacum = (cuminf(jrch) + avh)
        gakh = Ke * (1.0 + psidt / gacum)
        ' When the capacity at the averaged depth is at least that depth spread over dt, all of it
        ' infiltrates; it is added to cuminf and −1 signals callers to treat the cell as dry.
        If (gakh >= (avh / dt)) Then '/* instantaneous ponding */
            cuminf(jrch) = gacum
            Return -1
        End If
        gacum = (Ke * dt)
        While (True)
            ' Fixed-point iteration of F = F0 + Ke·dt + psidt·ln((F+psidt)/(F0+psidt)) starting
            ' from Ke·dt, stopping once successive values differ by at most 1e-6; psidt must be
            ' positive for the logarithm.
            gadt = (cuminf(jrch) + (Ke * dt) + psidt * Log((gacum + psidt) / (cuminf(jrch) + psidt)))
            If (Abs(gadt - gacum) <= 10 ^ (-6)) Then Exit While
            gacum = gadt
        End While
        cuminf(jrch) = gadt
        gakh = Ke * (1.0 + psidt / cuminf(jrch))
        Return (gakh)
    End Function

    ''' <summary>
    ''' Implicit step for cell jrch, solved by Newton's method on the wetted area. The residual psi
    ''' combines the change in Manning discharge across the cell weighted by omega, the storage
    ''' change over dx/(2·dt·omega), and infiltration over the wetted perimeter ch_w + 2·chside·y.
    ''' The result is stored in y(jrch) and returned.
    ''' </summary>
    Private Function Rthflw6(jrch As Integer, yc As Double) As Double
        Dim numer, qch, qch1, qch2, lambda, vch2 As Double
        Dim y0old, qch0old, y0new, y0, y1, y11, b0, b1, b2, psi, q2 As Double
        Dim geo() As Double
        Dim iter As Integer
        Dim infil As Double = Green_Ampt(jrch, yc)
        If (infil = -1.0) Then
            y(jrch) = 0
            Return 0
        End If

        infil *= -1.0
        geo = Geometry(yc)
        ' Each pair is area then Manning discharge: qch2/vch2 at the new upstream depth yc,
        ' qch/numer at the old upstream depth, and qch1/lambda at the cell's old depth.
        qch2 = geo(1) : vch2 = geo(3)
        geo = Geometry(y(jrch - 1))
        qch = geo(1) : numer = geo(3)
        geo = Geometry(y(jrch))
        qch1 = geo(1) : lambda = geo(3)

        ' Starting y0old at −1 makes the loop run at least once for any non-negative depth, and
        ' iter caps it at 1000 passes.
        y0old = -1.0
        y0new = y(jrch)
        q2 = qch1
        While (Abs(y0old - y0new) > 0.0005 And iter < 1000)
            iter += 1
            y0old = y0new
            qch0old = q2
            geo = Geometry(y0new) : q2 = geo(1) : b2 = geo(3)
            psi = b2 - vch2 + (1 - omega) / omega * (lambda - numer) + (dx / 2.0 / dt / omega) * (q2 - qch1 + qch2 - qch) - infil * dx * (ch_w + 2 * chside * y0new) / omega
            ' The derivative of discharge with respect to area comes from a central difference at
            ' depths ±0.0005, with the lower point clamped at 0. It is added to the storage term
            ' to form the Newton slope.
            y0 = Max(y0new - 0.0005, 0)
            geo = Geometry(y0)
            y1 = geo(1) : b1 = geo(3)
            y0 = y0new + 0.0005
            geo = Geometry(y0)
            y11 = geo(1) : b0 = geo(3)
            Dim dadh As Double = (b1 - b0) / (y1 - y11)
            Dim psider As Double = dadh + dx / 2 / dt / omega
            ' The Newton update acts on area, is clamped at 0, then converted to depth by
            ' inverting A = w·y + z·y². For example, w = 0.5, z = 2.5 and A = 0.1 give (sqrt(1.25)
            ' − 0.5)/5 ≈ 0.1236.
            q2 = qch0old - psi / psider
            If (q2 < 0) Then q2 = 0
            If (chside = 0) Then
                y0new = q2 / ch_w
            Else
                y0new = (Sqrt(ch_w ^ 2 + 4.0 * chside * q2) - ch_w) / 2.0 / chside
            End If
        End While
        y(jrch) = y0new
        Rthflw6 = y0new
    End Function
    ''' <summary>
    ''' Explicit step using Q = alpha·A^ypow, with alpha and ypow chosen by section shape: triangle
    ''' when ch_w = 0, rectangle when chside = 0, otherwise linearised at the old upstream area q0.
    ''' On the dry flag it returns 0 without changing y(jrch).
    ''' </summary>
    Private Function Rthflw7(jrch As Integer, yc As Double) As Double '/*slow procedure*/
        Dim infil As Double = Green_Ampt(jrch, yc)
        If (infil = -1.0) Then
            Return 0
        End If
        infil = infil * (-1.0)

        Dim hydr_rat, alpha, ypow, area_by_hydr, q, y0new As Double
        Dim ymid2 As Double = ch_w + chside * 2 * (y(jrch) + y(jrch - 1)) / 2

        Dim geo As Double()
        geo = Geometry(yc) : Dim qch1 = geo(1) : Dim V1 = geo(3)
        geo = Geometry(y(jrch - 1)) : Dim q0 = geo(1) : Dim V0 = geo(3)
        geo = Geometry(y(jrch)) : Dim q2 = geo(1) : Dim V2 = geo(3)

        If (ch_w = 0) Then
            ypow = 4.0 / 3.0
            alpha = 0.63 * Sqrt(ch_s) / ch_n * (chside / (chside ^ 2 + 1)) ^ (1.0 / 3.0)
        ElseIf (chside = 0) Then
            ypow = 1.0 / 0.6
            alpha = Sqrt(ch_s) / ch_n * ch_w ^ (-2.0 / 3.0)
        Else
            Dim dummy As Double = Sqrt(ch_w ^ 2 + 4.0 * q0 * chside)
            ypow = 5.0 / 3.0 * (1.0 - (0.8 * q0 * chside / dummy / (dummy + ch_w * (chside / Sqrt(chside ^ 2 + 1) - 1))))
            dummy = ((ch_w + (-ch_w + dummy) * Sqrt(chside ^ 2 + 1) / chside) ^ 2 / 3.0)
            alpha = 0.957 * Sqrt(ch_s) * q0 ^ (5.0 / 3.0 - ypow) / ch_n / dummy
        End If
        infil *= ymid2
        ' hydr_rat at 1 or more takes the new area from upstream values by inverting the power
        ' law; below 1 it updates the local area q2 with an upwind difference.
        If (infil > 0) Then
            hydr_rat = alpha / infil / dx * ((infil * dt + q0) ^ ypow - (q0 ^ ypow))
        Else
            hydr_rat = ypow * V0 / q0 * dt / dx
        End If
        If (hydr_rat >= 1.0) Then
            q = V1 + infil * dx - dx / dt * (qch1 - q0)
            area_by_hydr = (q / alpha) ^ (1.0 / ypow)
        Else
            area_by_hydr = q2 + infil * dt - alpha * ypow * dt / dx * ((q2 + q0) / 2) ^ (ypow - 1) * (q2 - q0)
        End If
        If (chside = 0) Then
            y0new = area_by_hydr / ch_w
        Else
            y0new = (Sqrt(ch_w ^ 2 + 4 * chside * area_by_hydr) - ch_w) / 2.0 / chside
        End If
        ' The quadratic inversion can give a negative depth when the area is negative, hence the
        ' clamp to 0.
        If (y0new < 0) Then y0new = 0#
        y(jrch) = y0new
        Return (y0new)
    End Function

    ''' <summary>
    ''' Copies the channel parameters, reads soil from the usepattern row, weather lines and
    ''' PRZM5.ZTS lines, then writes a header and one summary row per day that has runoff.
    ''' </summary>
    Function VDDHYDrun(APPPath As String, strOutFileName As String, PRZMMetFile As String, dbase As DAO.Database, UsePattern As Integer, DAYS As Integer, AFIELD As Single, pVL As String, pch_w As Single, pchside As Single, pch_s As Single, pch_n As Single) As Boolean


        ch_w = pch_w
        chside = pchside
        ch_s = pch_s
        ch_n = pch_n
        VL = pVL

        dt = 10 : dx = 5
        omega = 0.5
        NBCROFF = 3 ' = Linearly rapid rise of BCROPEAK over critical time 
        sgp = 2.65

        System.IO.File.Delete(strOutFileName)
        '
        '/* READ SOIL DATA */
        Dim RS As DAO.Recordset
        RS = dbase.OpenRecordset("select * from usepattern where UsePattern=" & CStr(UsePattern))
        Dim BD1, FC1, WP1 As Single

        BD1 = RS.Fields.Item("BD1").Value
        ' fpd scales the suction term psidt for each day below.
        Dim fpd As Single = (1.0 - BD1 / 2.65)
        FC1 = RS.Fields.Item("FC1").Value
        WP1 = RS.Fields.Item("WP1").Value
        TextureClass = 0
        AssignSoilProperty(FC1, WP1)
        RS.Close()

        '
        '/* READ PRZM WEATHER DAILY INPUT FILE */
        Dim reader As New System.IO.StreamReader(SysFun.BINPath + PRZMMetFile)
        Dim prcp(), tmem(), pem() As Single
        ReDim prcp(DAYS)
        ReDim tmem(DAYS)
        ReDim pem(DAYS)
        Dim msg, smsg() As String
        ' Weather lines fill the arrays from index 1, so file line r is day r; fields 1–3 of each
        ' line go to prcp, tmem and pem.
        Dim ics As Integer = 1
        Try
            While Not reader.EndOfStream
                msg = reader.ReadLine : smsg = msg.Split(" ", 5, StringSplitOptions.RemoveEmptyEntries)
                prcp(ics) = smsg(1)
                tmem(ics) = smsg(2)
                pem(ics) = smsg(3)
                ics += 1
            End While
        Finally
            reader.Close()
        End Try


        '/* READ PRZM INPUT FILE TO GET SUPPORTED and ESTIMATED PARAMETERS */
        reader = New System.IO.StreamReader(SysFun.BINPath & "PRZM5.ZTS")
        msg = reader.ReadToEnd
        reader.Close()
        Dim filemsgA() As String = Split(msg, vbCrLf)

        Dim VFShour, tday, hrmetday, hrmrainF, concSed As Single
        Dim totval, BCROPEAK, SUA As Double

        Dim SEDEQC1(DAYS), BCROPEAK1(DAYS), SUA1(DAYS), ETOP1(DAYS) As Double
        ' Seeds the previous-day value that day 1 reads.
        SUA1(0) = FC1
        For ics = 1 To DAYS
            Dim pSEDEQC, pBCROPEAK, pSUA, pETOP As Double
            Dim msgarray() As String
            ' Day ics comes from line ics+2 of the file, skipping the first two lines, and uses
            ' fields 3, 4, 9 and 10 after repeated spaces are collapsed.
            msgarray = filemsgA(ics + 3 - 1).Split(" ", 11, StringSplitOptions.RemoveEmptyEntries)
            pBCROPEAK = CDbl(msgarray(3))
            pSEDEQC = CDbl(msgarray(4))
            pSUA = CDbl(msgarray(9))
            pETOP = CDbl(msgarray(10))
            BCROPEAK1(ics) = pBCROPEAK
            SEDEQC1(ics) = pSEDEQC
            SUA1(ics) = pSUA
            ETOP1(ics) = pETOP
        Next

        Dim writer As New System.IO.StreamWriter(strOutFileName, False)
        msg = "day,Qin(m3),Ein(kg),dQ,dE"
        writer.WriteLine(msg)
        Dim sw As New Stopwatch : sw.Start() ' began the stopwatch
        For ics = 1 To DAYS
            ' Days whose value ×10 is at most 0.0001 produce no row.
            If BCROPEAK1(ics) * 10 <= 0.0001 Then Continue For

            SUA = SUA1(ics - 1)
            ' The 0.999 cap keeps (1 − SUA/FC1) above zero so psidt stays positive. For example,
            ' FC1 = 0.3 and SUA = 0.3 give a factor of 0.001.
            If SUA >= FC1 Then SUA = 0.999 * FC1
            psidt = Suction * (1 - SUA / FC1) * fpd * 0.95

            ' Duration is 12 h on dry days, otherwise prcp·10/2 rounded half-to-even and held
            ' within 1..24: prcp = 3 gives 15, prcp = 7 gives 24.
            If (prcp(ics) = 0) Then
                VFShour = 12
            Else
                VFShour = Round(prcp(ics) * 10 / 2)
                If (VFShour = 0) Then VFShour = 1
                If (VFShour > 24) Then VFShour = 24
            End If
            tday = prcp(ics) / 100
            hrmetday = tmem(ics) / 100
            hrmrainF = pem(ics)
            ' Spreads the day's volume evenly over VFShour hours. For example, 1 with AFIELD = 2
            ' gives totval = 200 and, over 15 h, BCROPEAK ≈ 0.0037 per second.
            totval = BCROPEAK1(ics) / 100 * AFIELD * 10000
            BCROPEAK = totval / (3600 * VFShour)
            concSed = SEDEQC1(ics) * 1000 / totval
            VDDHYDday(ics, VFShour, BCROPEAK, tday, hrmetday, hrmrainF, concSed, writer)

            For i_1 As Integer = ics + 1 To DAYS
                If BCROPEAK1(i_1) * 10 <= 0.0001 Then Continue For
                Exit For
            Next
        Next
        writer.Close()
        sw.Stop() ' end the stop watch

        Return (True)
    End Function
    ''' <summary>
    ''' Mixes inflow at concentration cyin, carried by the Manning discharge over dt, with the mass
    ''' stored in the cell volume A·dx. It then compares the mix with a transport capacity, removes
    ''' any deposit, and leaves the concentration in cy(j); dry cells get 0.
    ''' </summary>
    Private Function Rthsed(j As Integer, cyin As Double, vfall As Double, part_diam As Double, visco_h2o As Double) As Double
        ' Fixes the selection to the Case 1 branch.
        Const RTHSEDopt As Integer = 1
        If (y(j) <= 0) Then
            cy(j) = 0.0
            Return 0
        End If
        Dim geoS = Geometry(y(j))

        Dim Area_S As Double = geoS(1)
        Dim radiushydr As Double = geoS(2)
        Dim Q_S As Double = geoS(3)
        Dim Vel_S As Double = Q_S / Area_S
        Dim vol_s As Double = Area_S * dx
        '/* Calculate the total sediment mass after resuspension */
        Dim psid2 As Double = cyin * Q_S * dt + cy(j) * vol_s
        cy(j) = psid2 / (vol_s + Q_S * dt)
        Dim sedconc, sedeq As Double
        Select Case RTHSEDopt
            Case 2
                '* Assumption: d50 <= 2 mm is considered cohesive    */
                Dim ustarbed As Double = Sqrt(9.81 * radiushydr * ch_s)
                Dim rb As Double = vfall * part_diam / visco_h2o
                Dim baru As Double = ustarbed * part_diam / visco_h2o
                Dim cv3 As Double
                If (baru < 70) Then
                    If (baru < 1.2) Then baru = 1.2
                    cv3 = 2.5 / (Log10(baru) - 0.06) + 0.66
                Else
                    cv3 = 2.05
                End If

                Dim z As Double = ustarbed / vfall
                Dim cb3 As Double = Vel_S * ch_s / vfall - cv3 * ch_s
                If (cb3 <= 0) Then cb3 = 0.000001
                Dim LogCstar As Double
                If (part_diam <= 0.002) Then
                    LogCstar = 5.435 - 0.286 * Log10(rb) - 0.457 * Log10(z) + (1.799 - 0.409 * Log10(rb) - 0.314 * Log10(z)) * Log10(cb3)
                ElseIf (part_diam > 0.002) Then
                    LogCstar = 6.681 - 0.633 * Log10(rb) - 4.816 * Log10(z) + (2.784 - 0.305 * Log10(rb) - 0.282 * Log10(z)) * Log10(cb3)
                End If
                sedconc = 10 ^ LogCstar

            Case 1
                '/* Booij 2003 work */
                Dim velstar As Double = Sqrt(9.81 * part_diam ^ 3) / visco_h2o
                Dim velstardum As Double = (Sqrt(sgp - 1) * velstar) ^ (-0.6)
                ' The threshold sigstar grows with dimensionless grain size and falls with slope
                ' and sig_g; capacity is zero unless the velocity-based thetaw exceeds it.
                Dim thetas As Double = 0.22 * velstardum + 0.06 * 10 ^ (-7.7 * velstardum)
                Dim sigstar As Double = 4.596 * thetas ^ 0.5293 * ch_s ^ (-0.1405) * sig_g ^ (-0.1606)
                Dim thetaw As Double = Vel_S / Sqrt((sgp - 1) * 9.81 * part_diam)
                If (thetaw > sigstar) Then
                    sedconc = 9021.82 * (thetaw - sigstar) ^ 1.978 * ch_s ^ 0.6601 * (radiushydr / part_diam) ^ (-0.3301)
                Else
                    sedconc = 0
                End If
        End Select
        ' Converts the capacity from parts per million by mass to g/m³ with sgp. For example, 1000
        ' becomes 0.001, then 2.65·0.001/(0.001 + 0.999·2.65)·1000 ≈ 1.0.
        sedconc /= 1000000.0
        sedconc = sgp * sedconc / (sedconc + (1 - sedconc) * sgp) * 1000 '/*g/m3*/
        ' Sediment deposits only when the mixed concentration reaches capacity, and the deposited
        ' share of psid2 is 1 − exp(−btoV).
        If (sedconc > cy(j)) Then
            sedeq = 0
        Else
            Dim btoV As Double = 1.055 * dx * vfall / (Vel_S * y(j))
            If (btoV > 20) Then btoV = 20
            Dim dummy As Double = Min(1 - Exp(-btoV), 1) '/* if beta / v > 20, it means (1-exp(-beta/v)) is near 1.0 */
            sedeq = psid2 * dummy
        End If
        psid2 -= sedeq
        If (psid2 < 0) Then psid2 = 0
        ' Divides by the same volume used in the mixing step so the two concentrations are
        ' comparable.
        cy(j) = psid2 / (Q_S * dt + vol_s)
    End Function
    ''' <summary>
    ''' Routes one day's event. It derives water viscosity from temperature and a settling velocity
    ''' from part_diam, builds the hydrograph BCR, and runs TT = VFShour + 1 hours so the last hour
    ''' has no inflow or rain. It then writes percentage reductions of water and sediment.
    ''' </summary>
    Private Sub VDDHYDday(iDay As Integer, VFShour As Double, BCROPEAK As Double, dailyPRCP As Double, dailyPEVP As Double, dailyTEMP As Double, concESLS As Double, pWriterLog As System.IO.StreamWriter, Optional pWriterProfile As System.IO.StreamWriter = Nothing)
        ' water kinematic viscosity (m2/s) from the water temperature
        Dim tw As Double = 5 + 0.75 * dailyTEMP
        Dim visco_h2o As Double = -0.000003 * tw ^ 3 + 0.0006 * tw ^ 2 - 0.0469 * tw + 1.7517
        visco_h2o *= 0.000001
        Dim vfall As Double
        Dim Gg As Double = 9.81 * (sgp - 1.0)
        Dim dplus As Double = part_diam * Sqrt(Gg * part_diam) / visco_h2o
        If (part_diam < 0.0001) Then
            ' /* fine silt or clay */
            vfall = dplus / 18.0
        ElseIf (part_diam < 0.001) Then
            '// silt
            vfall = 10 / dplus * (Sqrt(1 + 0.01 * dplus ^ 2) - 1)
        Else
            '// sand and gravels
            vfall = 1.1
        End If
        vfall = vfall * Sqrt(Gg * part_diam)
        Dim precip As Double = dailyPRCP / (3600 * VFShour)
        Dim petv As Double = dailyPEVP / 86400.0
        Dim totalBCROVFS, CINBCROVFS, CBCROVFS, y_rv As Double
        totalBCROVFS = BCROPEAK * (3600 * VFShour)
        CINBCROVFS = totalBCROVFS * concESLS
        Dim y_VFS As Double = SysFun.NR_Manning(BCROPEAK, ch_n, ch_s, ch_w, chside)
        Dim perim_VFS As Double = ch_w + 2 * chside * y_VFS
        ' Rain falling on the channel surface (perimeter × VL) counts as inflow, so the reduction
        ' compares outflow with runoff plus rain.
        totalBCROVFS = totalBCROVFS + dailyPRCP * perim_VFS * VL
        TT = (VFShour + 1.0) * 3600.0
        n = CInt(VL / dx)
        ReDim y(n) : ReDim cuminf(n) : ReDim cy(n)
        Dim BCR() As Double
        ReDim BCR(CInt(TT / dt))
        ' With NBCROFF = 3 the inflow rises linearly to 2·BCROPEAK at mid-duration, then mirrors
        ' back down, giving the same volume as a constant BCROPEAK. With VFShour = 3, i = 2700
        ' gives BCROPEAK and i = 8100 copies slot 270.
        For i As Integer = 0 To CInt(VFShour * 3600.0) Step dt
            Dim i_1 As Integer = i / dt
            Select Case NBCROFF
                Case 2
                    BCR(i_1) = BCROPEAK
                Case 3
                    If (i <= VFShour * 1800.0) Then
                        BCR(i_1) = 2.0 * BCROPEAK * i / (VFShour * 1800.0)
                    Else
                        BCR(i_1) = BCR(CInt((VFShour * 3600.0 - i) / dt))
                    End If
            End Select
        Next
        Dim totl, totr As Double
        totl = 0 : totr = 0
        Dim y_j As Double
        Dim Psi As Double = y_VFS
        Dim cy_jm1 As Double
        Dim geo As Double()
        Dim msg As String
        ' Psi carries each cell's new depth to the next cell as its upstream depth, after adding
        ' rain and subtracting evaporation over dt, clamped at 0.
        For k As Integer = dt To CInt(TT) Step dt
            If (k > VFShour * 3600.0) Then precip = 0
            Dim k_1 As Integer = k / dt
            For j As Integer = 1 To n '/* D2 space */
                If (j = 1) Then
                    y(0) = SysFun.NR_Manning(BCR(k_1), ch_n, ch_s, ch_w, chside)
                    y_j = y(0) : cy_jm1 = concESLS
                Else
                    y_j = Psi
                    cy_jm1 = cy(j - 1)
                End If
                y_j = Max(0, y_j + precip * dt - petv * dt)
                Psi = Rthflw6(j, y_j)
                Rthsed(j, cy_jm1, vfall, part_diam, visco_h2o)
                ' Runs after Rthflw6 so that call still sees the previous step's y(j-1).
                If (j > 1) Then y(j - 1) = y_j
            Next
            y(n) = Psi
            geo = Geometry(Psi)
            ' totl sums outflow volume and totr sums sediment mass leaving the last node.
            totl += geo(3) * dt
            totr += cy(n) * geo(3) * dt
            msg = Nothing
            For j As Integer = 1 To n
                msg += SysFun.FF(cy(j) * 1000, 5, 0, True, True) + ","
            Next
            ' The concentration profile of each time step goes to a profile log only, where one is given.
            If pWriterProfile IsNot Nothing Then pWriterProfile.WriteLine(msg)
        Next
        ' Percentage reductions: inflow 200 and outflow 150 give 25.
        y_rv = 100 * (1 - totl / totalBCROVFS)
        CBCROVFS = 100 * (1 - totr / CINBCROVFS)
        msg = (iDay & "," & CSng(totalBCROVFS) & "," & CINBCROVFS & "," & CSng(y_rv) & "," & CSng(CBCROVFS))

        pWriterLog.WriteLine(msg)

    End Sub
    ''' <summary>
    ''' Fixed test with width 0.5, side slope 2.5 and length 68. TextureClass 8 bypasses the
    ''' nearest-class search, and the later Ke assignment replaces the table value. The same writer
    ''' is passed as log and profile, so one file gets both the per-step rows and the summary.
    ''' </summary>
    Sub SalinasVTest()
        dt = 10 : dx = 5
        omega = 0.5
        NBCROFF = 2
        sgp = 2.65
        ch_w = 0.5
        chside = 2.5
        ch_s = 0.03
        ch_n = 0.1
        VL = 68
        Dim BNF As Double = 0.219
        Dim FC1 As Double = 0.334
        Dim BD1 As Double = 1.5
        TextureClass = 8
        Dim fpd As Double = 1 - BD1 / 2.65
        AssignSoilProperty(FC1, BNF)
        Ke = 0.0000083
        Dim SUA = FC1 * 0.7
        psidt = Suction * (1 - SUA / FC1) * fpd * 0.95

        Dim writerLog As New System.IO.StreamWriter("D:\temp.txt", False)
        VDDHYDday(1, 3.0, 0.0019, 0, 0.1, 20, 0.55, writerLog, writerLog)
        writerLog.WriteLine("day,Qin(m3),Ein(kg),dQ,dE")
        writerLog.Close()
    End Sub
    ''' <summary>
    ''' Sets Ke, Suction, part_diam and sig_g from a 13-row table whose columns 0–1 are matched
    ''' against FC1 and WP1.
    ''' </summary>
    Private Sub AssignSoilProperty(FC1 As Double, WP1 As Double)
        Dim variables(,), KsCM, SiltContent, Sand, Clay As Double
        Dim sandprob() As Double
        Dim idum As Integer
        variables = {{-1, -1, -1, -1, -1, -1}, {0.091, 0.033, 23.56, 4.95, 92, 3}, {0.125, 0.055, 5.98, 6.13, 82, 6}, {0.207, 0.095, 2.18, 11.01, 58, 10}, {0.33, 0.133, 0.68, 16.68, 17, 13}, {-1, -1, -1, -1, 10, 5}, {0.27, 0.117, 1.32, 8.89, 43, 18}, {0.255, 0.148, 0.3, 21.85, 58, 27}, {0.366, 0.208, 0.2, 27.3, 10, 34}, {0.318, 0.197, 0.2, 20.88, 32, 34}, {0.339, 0.239, 0.12, 23.9, 52, 42}, {0.387, 0.25, 0.1, 29.22, 6, 47}, {0.396, 0.272, 0.06, 31.63, 22, 58}}
        ' Picks the row nearest to (FC1, WP1) in straight-line distance, skipping row 5; strict <
        ' keeps the earlier row on ties.
        If (TextureClass < 1) Then
            Dim id As Integer
            '/* determine nearest point to FC1 and WP1 values */
            Dim rmin As Double = 100
            For id = 1 To 12 '/* id == 5 is skipped */
                If (id = 5) Then
                    '/* do nothing */
                Else
                    Dim r0 As Double = Sqrt((FC1 - variables(id, 0)) ^ 2 + (WP1 - variables(id, 1)) ^ 2)
                    If (r0 < rmin) Then
                        rmin = r0 : TextureClass = id
                    End If
                End If
            Next
        End If
        ' Column 2 becomes m/s and is halved into Ke, column 3 is suction in metres, columns 4–5
        ' are silt and sand fractions, and clay is the remainder.
        KsCM = variables(TextureClass, 2) / 100.0 / 3600.0 '  /* K_s in cm/hr -> changed to m/s */
        Ke = KsCM / 2.0
        Suction = variables(TextureClass, 3) / 100.0 '      /* cm to m */
        SiltContent = variables(TextureClass, 4) / 100.0
        Sand = variables(TextureClass, 5) / 100.0
        Clay = 1 - SiltContent - Sand
        ' For example, sand 0.18 and silt 0.43 leave clay 0.39, giving 0.00036 + 0.0039 + 0.086 =
        ' 0.09026 mm, or 9.026e-5 m.
        part_diam = 0.002 * Sand + 0.01 * Clay + 0.2 * SiltContent
        part_diam = part_diam / 1000
        ' Builds a 100-step cumulative size list ordered sand, clay, silt; sig_g = sqrt(d84/d16).
        ' For the example above, d16 = 0.002 and d84 = 0.2, so sig_g = 10.
        ReDim sandprob(100)
        For idum = 1 To 100
            If ((idum / 100) <= Sand) Then
                sandprob(idum) = 0.002
            ElseIf ((idum / 100) <= Clay + Sand) Then
                sandprob(idum) = 0.01 '		/* m */
            Else
                sandprob(idum) = 0.2
            End If
        Next
        sig_g = Sqrt(sandprob(84) / sandprob(16))
    End Sub
End Module
