''' <summary>
''' Routes water, six size classes of suspended sediment and a dissolved chemical down a chain of
''' channel cells. All state lives in module-level arrays indexed by cell. Index 0 is the upstream
''' boundary inflow and 1..n are the cells. Setup routines fill geometry, time step and inflows,
''' then a driver loops over time and routes cells in upstream-to-downstream order, so each cell
''' reads the outflow its neighbour just produced, and writes depths to a text file. The sediment
''' routine reads vol_chan1, vel_chan, rh_chan and dep_chan left by flow routing, and the chemical
''' exchange routine reads sediment masses and storage, so per cell they must run after flow
''' routing. Three alternative flow routers (rtday, rthflw2, rthflw3) write the same arrays.
''' </summary>
Module ReceivingWater
    ''' <summary>
    ''' Particle diameter of each sediment class, indices 1..6 (element 0 unused), in the length
    ''' unit implied by g = 9.81 in the Stokes fall-velocity formula.
    ''' </summary>
    Dim part_diam(6) As Double
    ''' <summary>
    ''' Organic-carbon weight of each size class, normalised in OpenChannelFlow and used as mass
    ''' weights for sorption capacity in rthpst.
    ''' </summary>
    Dim part_foc(6) As Double
    Dim L As Int32
    Dim TT As Int32
    Dim n As Int32
    Dim dx As Int32
    Dim dt As Int32
    Dim tstart As Int32
    Dim tend As Int32
    Dim ich_d50 As Int32
    Dim ich_bed_d50 As Int32
    Dim ch_l() As Double
    Dim qrunf As Double
    Dim ch_s As Double
    Dim ch_n As Double
    Dim ch_k As Double
    Dim flw_chan() As Double
    Dim vel_chan() As Double
    Dim dep_chan() As Double
    Dim rh_chan() As Double
    ''' <summary>
    ''' Volume leaving each cell during one step (rate times dt); element 0 is the upstream boundary
    ''' inflow.
    ''' </summary>
    Dim flwout() As Double
    Dim qloc() As Double
    ''' <summary>
    ''' Second index 0 holds the total over classes 1..6, recomputed by rthsed after each update.
    ''' </summary>
    Dim tssout(,) As Double
    Dim tss_chan(,) As Double
    Dim tbs_chan(,) As Double
    Dim cch As Double
    ''' <summary>
    ''' Water volume of the cell being processed; callers must set it before rthsed.
    ''' </summary>
    Dim vol_chan1 As Double
    Dim pstout() As Single
    Dim pstw() As Single
    Dim pstd() As Single
    Dim ch_wb As Double
    Dim chside As Double
    Dim ch_w As Double
    Dim ch_d As Double
    Dim evrch As Double
    Dim pet As Double
    Dim tmpw As Double
    Dim SOL, KOC, HYDRO, AERO, ANAER, AQAERO, AQANAER As Single
    Dim MWT, VP, AQPHOT, SPHOT, HENRY As Single
    Dim Zwater, sgp, Zwf, rhop, fdw0, ratio_fd, Diffwater, kphoto, khydro, kmetw, kmetd As Single

    ''' <summary>
    ''' Sets up a rectangular test plane (chside = 0 selects the rectangular depth formula in
    ''' rthflw3) of width 100, split into 100 / 5 = 20 cells.
    ''' </summary>
    Private Sub Simunek_Overland_Test2()
        ch_s = 0.01
        ch_n = 0.01
        L = 100
        TT = 240
        dx = 5
        dt = 10
        ch_w = L
        chside = 0.0#
        'Length of the hillside
        n = 100 / dx
        ReDim flw_chan(n)
        ReDim dep_chan(n)
        ReDim flwout(n)
        ReDim qloc(n)
        Dim j As Int32
        For j = 1 To n
            ' Lateral inflow per unit length; with ch_w = 100 each step adds 0.00667 * dt = 0.0667
            ' to a cell's flow area.
            qloc(j) = 0.0000667 * ch_w 'Converting from m3/m2/min to m3/min.m
        Next
    End Sub

    ''' <summary>
    ''' Runs the overland test: each step routes cells 1..n, then writes one comma-separated line of
    ''' depths times 100 for indices 0..n.
    ''' </summary>
    Public Sub OverlandFlow()
        Simunek_Overland_Test2()

        Dim sw As New System.IO.StreamWriter("d:\temp.txt", False)
        Dim s As String = Nothing

        Dim time, j As Int32
        ' 0 to 240 in steps of 10 gives 25 routing steps.
        For time = 0 To TT Step dt
            For j = 1 To n
                ' Cell j reads flwout(j - 1) already updated this step, so the loop must run
                ' upstream to downstream.
                rthflw3(j)
            Next
            s = Nothing
            For j = 0 To n
                s = s & FF(dep_chan(j) * 100, 5, 2, True, True) & ","
            Next
            sw.WriteLine(s)
            sw.Flush()
        Next
        sw.Close()
    End Sub

    Private Sub OpenChannelFlow()
        SOL = FrmMain.SOL
        KOC = FrmMain.KOC
        HYDRO = FrmMain.HYDRO
        AERO = FrmMain.AERO
        ANAER = FrmMain.ANAER
        AQAERO = FrmMain.AERO_W
        AQANAER = FrmMain.ANAER_W
        MWT = FrmMain.MWT
        VP = FrmMain.VP
        AQPHOT = FrmMain.AQPHOT
        SPHOT = FrmMain.SPHOT

        ' VP / 760 * 101325 rescales vapour pressure from mmHg to Pa via atm, so HENRY = MWT * VP
        ' / SOL with VP in Pa.
        HENRY = MWT * VP / 760.0! / SOL
        HENRY = HENRY * 101325.0!

        ' First-order rate from a half-life in days: 0.693 / half-life / 86400 gives a per-second
        ' rate, e.g. a 1-day half-life gives about 8.0e-6.
        khydro = 0.693 / HYDRO / 86400
        kphoto = 0.693 / AQPHOT / 86400
        kmetw = 0.693 / AQAERO / 86400
        kmetd = 0.693 / AQANAER / 86400
        Dim i As Integer

        sgp = 2.65
        part_diam(1) = 0.000002
        part_diam(2) = 0.00001
        part_diam(3) = 0.000029999999999999997
        part_diam(4) = 0.0002
        part_diam(5) = 0.0005
        part_diam(6) = 0.002
        ich_d50 = 10
        ' Selects class 4 (diameter 0.0002) as the representative bed particle in rthsed.
        ich_bed_d50 = 4
        L = 100
        dx = 2
        ' 100 / 2 gives 50 cells, each 2 long.
        n = 100 / dx
        ReDim ch_l(n)
        ReDim flw_chan(n)
        ReDim vel_chan(n)
        ReDim dep_chan(n)
        ReDim flwout(n)
        ReDim rh_chan(n)
        ReDim tssout(n, 6)
        ReDim tss_chan(n, 6)
        ReDim tbs_chan(n, 6)
        ReDim pstout(n)
        ReDim pstw(n)
        ReDim pstd(n)
        ReDim qloc(n)
        Dim j As Int32
        For j = 1 To n
            ch_l(j) = dx
        Next j
        tstart = 0
        tend = 3600
        ' Constant upstream inflow rate, applied only while time lies in tstart..tend; afterwards
        ' the boundary is zero and the cells drain.
        qrunf = 0.004
        ch_s = 0.02
        ch_n = 0.025
        ch_k = 0.0000037
        ch_w = 1.1
        ch_wb = 0.1
        chside = 1.0#
        ch_d = 0.5
        evrch = 1.0#
        pet = 0.0#
        tmpw = 20.0#
        cch = 0.001
        'fdw0 is decided to be 0.5 for simplifying the problem
        fdw0 = 0.5
        ' With fdw0 = 0.5 and ratio_fd = 1, rthpst gets bed fractions fw = fs = 0.25 and fn = 0.5.
        ratio_fd = 1.0
        rhop = 0.5

        Dim foc_oc(6), sum_oc, den, foc, foc1, foc2, logfoc As Single
        Dim RGAS As Single = 8.31
        Dim oc_soc As Single
        den = 2

        foc_oc(1) = 0.58
        foc_oc(2) = 0.2
        foc_oc(4) = 0.22
        oc_soc = 0.017
        'Converting weigth fraction of OC in SOC to weight fraction of OC in FOC itself.
        den = (3.7 * den - 5.7) / (1 - den)
        For i = 1 To 6
            ' Raw organic content rises as diameter falls: class 1 gives -1.7 + log10(500000) =
            ' about 4.0; sum_oc weights each class by foc_oc, and classes 3, 5 and 6 have foc_oc
            ' 0.
            part_foc(i) = den + System.Math.Log10(1.0 / part_diam(i))
            sum_oc = sum_oc + foc_oc(i) * part_foc(i)
        Next
        sum_oc = sum_oc / oc_soc

        For i = 1 To 6
            ' After this division the foc_oc-weighted sum of part_foc equals oc_soc (0.017).
            part_foc(i) /= sum_oc
        Next

        ' Water fugacity capacity is the reciprocal of the Henry constant, so the other capacities
        ' are scaled relative to it.
        Zwater = 1.0! / HENRY
        MsgBox("KOW is estimated from KOC!")
        ' Two log-linear relations with KOC are inverted and averaged in linear space; a power law
        ' of that average, times rhop and over HENRY, gives the capacity Zwf used for the fn phase
        ' of the bed.
        foc1 = (System.Math.Log10(KOC) + 0.81) / 0.99
        foc1 = 10 ^ foc1
        foc2 = (System.Math.Log10(KOC) + 0.41) / 1.08
        foc2 = 10 ^ foc2
        foc = (foc1 + foc2) / 2.0
        logfoc = 0.491 * System.Math.Log10(foc) + 0.0562
        logfoc = 10 ^ logfoc
        Zwf = rhop * logfoc / HENRY

        Diffwater = 10 ^ -10

        dt = 10
        Dim sw As New System.IO.StreamWriter("d:\temp.txt", False)
        Dim s As String = Nothing

        Dim time As Int32
        Try
        ' 721 steps of 10 covering 0..7200; inflow stops at 3600, so the second half shows the
        ' recession.
        For time = 0 To 7200 Step dt
            If time >= tstart And time <= tend Then
                flwout(0) = qrunf * dt
            Else
                flwout(0) = 0.0#
            End If
            ' Boundary sediment is 0.07 per unit inflow volume, split by foc_oc into classes 1, 2
            ' and 4 (0.58, 0.2, 0.22, summing to 1).
            tssout(0, 0) = 0.07 * flwout(0)
            For i = 1 To 6
                tssout(0, i) = foc_oc(i) * tssout(0, 0)
            Next i
            ' Boundary chemical load is 50 per unit inflow volume.
            pstout(0) = 50 * flwout(0)
            For j = 1 To n
                rthflw3(j)
                ' Trapezoid storage at the new depth plus this step's outflow: the water available
                ' to rthsed for mixing and settling.
                vol_chan1 = (ch_w * dep_chan(j) + chside * dep_chan(j) ^ 2.0) * ch_l(j) + flwout(j)
                rthsed(j)
            Next
            s = Nothing
            For j = 1 To n
                s = s & FF(dep_chan(j) * 100, 5, 1, True, True) & ","
            Next
            sw.WriteLine(s)
            sw.Flush()
        Next
        Finally
            sw.Close()
        End Try
        sw = Nothing
    End Sub

    ''' <summary>
    ''' Updates suspended (tss_chan) and bed (tbs_chan) sediment of one cell: it adds upstream
    ''' inflow, scours bed sediment when transport capacity exceeds the current concentration,
    ''' settles each class, then sends out the fraction matching the water leaving.
    ''' </summary>
    Public Sub rthsed(ByVal jrch As Integer)

        Dim k As Integer
        Dim vss, cd, conc_chan, sed_con As Double
        Dim vsfall(6) As Double
        Dim ubed, vc, rr, uc, pp, ud50, conc_eq, depsilt, det, depnew As Double
        Dim sedd(6) As Double

        'adjust sediment from upstream for deposition/scour
        'jrch: reach number

        If flwout(jrch) <= 0.0# Or dep_chan(jrch) <= 0.0# Then
            Exit Sub
        End If

        'compute initial amount of sediment in reach (tons) at
        'the beginning of the day
        For k = 0 To 6
            ' Adds the upstream outflow of every class including the index-0 total; totals are
            ' rebuilt at the end.
            tss_chan(jrch, k) += tssout(jrch - 1, k)
        Next k

        If vol_chan1 <= 0.0# Then
            'no water in reach, all sediment to deposition
            For k = 0 To 6
                tssout(jrch, k) = 0.0
            Next k
        Else
            vss = vel_chan(jrch)
            ' Velocity used for stream power is capped at 5.
            If vss > 5.0 Then vss = 5.0
            conc_chan = tss_chan(jrch, 0) / vol_chan1

            'compute particle fall velocity based on stokes law
            'assume dynamic viscosity is independent of particle diameter
            'and dependent on water temperature

            cd = -0.000003 * tmpw ^ 3.0 + 0.0006 * tmpw ^ 2.0 - 0.0469 * tmpw + 1.7517
            cd = cd * 0.000001
            For k = 1 To 6
                ' Stokes settling velocity; class 4 (0.0002) at 20 degrees gives 9.81 * 4e-8 *
                ' 1.65 / (18 * 1.03e-6) = about 0.035.
                vsfall(k) = 9.81 * part_diam(k) ^ 2.0 * (sgp - 1.0) / (18.0 * cd)
            Next k

            'bed shear velocity
            ubed = System.Math.Sqrt(9.81 * rh_chan(jrch) * ch_s)
            ' vc and ud50 are Reynolds-type groups for the representative bed particle: velocity
            ' times diameter over viscosity.
            vc = vsfall(ich_bed_d50) * part_diam(ich_bed_d50) / cd
            ud50 = ubed * part_diam(ich_bed_d50) / cd
            If ud50 < 70.0 Then
                ' Flooring ud50 at 1.2 keeps the log positive and the denominator away from zero;
                ' from 70 up the ratio is the constant 2.05.
                If ud50 < 1.2 Then ud50 = 1.2
                rr = 2.5 / (System.Math.Log10(ud50) - 0.06) + 0.66
            Else
                rr = 2.05
            End If

            uc = ubed / vsfall(ich_bed_d50)
            pp = vss * ch_s / vsfall(ich_bed_d50) - rr * ch_s
            ' Keeps Log10(pp) defined when the excess stream-power term is zero or negative.
            If pp <= 0.0 Then pp = 0.000001

            ' Two regressions for log equilibrium concentration, chosen by bed diameter; the
            ' conditions are complementary, so exactly one runs.
            If part_diam(ich_bed_d50) <= 0.002 Then
                conc_eq = 5.435 - 0.286 * System.Math.Log10(vc) - 0.457 * System.Math.Log10(uc) + _
                    (1.799 - 0.409 * System.Math.Log10(vc) - 0.314 * System.Math.Log10(uc)) * System.Math.Log10(pp)
            ElseIf part_diam(ich_bed_d50) > 0.002 Then
                conc_eq = 6.681 - 0.633 * System.Math.Log10(vc) - 4.816 * System.Math.Log10(uc) + _
                    (2.784 - 0.305 * System.Math.Log10(vc) - 0.282 * System.Math.Log10(uc)) * System.Math.Log10(pp)
            End If

            sed_con = 10.0 ^ conc_eq
            sed_con = sed_con / 1000000.0 'Converting concentration from ppm to parts/parts
            sed_con = sgp * sed_con / (sed_con + (1.0 - sed_con) * sgp) 'convert concentration from parts/parts to kg/kg
            sed_con = sed_con * 1000.0 'convert subsaturation depostion from kg/kg to g/kg (tons/tons)

            ' Equilibrium concentration is scaled by cch before comparing with the current
            ' concentration.
            sed_con = sed_con * cch
            ' Positive means capacity exceeds the current load, and the shortfall is taken from
            ' the bed; below 0.001 no scour happens.
            depsilt = vol_chan1 * (sed_con - conc_chan)
            If depsilt < 0.001 Then
                depsilt = 0.0
            Else
                ' Scour drains bed classes from finest upward: with demand 5, tbs(1) = 3 and
                ' tbs(2) = 4, class 1 gives 3 and is emptied, class 2 gives 2 and keeps 2.
                For k = 1 To 6
                    depsilt = depsilt - tbs_chan(jrch, k)
                    If depsilt > 0.0 Then
                        sedd(k) = tbs_chan(jrch, k)
                        tbs_chan(jrch, k) = 0.0
                    Else
                        sedd(k) = depsilt + tbs_chan(jrch, k)
                        tbs_chan(jrch, k) = -depsilt
                        depsilt = 0.0
                        Exit For
                    End If
                Next
            End If

            'calculate fraction of sediment which settles
            For k = 1 To 6
                ' Settling number from reach length, fall velocity, velocity and depth, capped at
                ' 20 so the settled fraction 1 - exp(-det) stays below 1.
                det = 1.055 * ch_l(jrch) * vsfall(k) / (vel_chan(jrch) * dep_chan(jrch))
                If det > 20.0 Then det = 20.0
                depnew = Math.Min(1.0 - Math.Exp(-det), 1.0)
                tbs_chan(jrch, k) += tss_chan(jrch, k) * depnew
                tss_chan(jrch, k) -= tss_chan(jrch, k) * depnew
            Next
            ' Share of the reach water leaving this step; each class leaves in the same
            ' proportion.
            Dim frcsilt2 As Double = flwout(jrch) / vol_chan1
            'compute sediment out of reach
            tss_chan(jrch, 0) = 0.0
            tbs_chan(jrch, 0) = 0.0
            tssout(jrch, 0) = 0.0
            For k = 1 To 6
                tss_chan(jrch, k) += sedd(k)
                tssout(jrch, k) = tss_chan(jrch, k) * frcsilt2
                tss_chan(jrch, k) -= tssout(jrch, k)
                tssout(jrch, 0) += tssout(jrch, k)
                tss_chan(jrch, 0) += tss_chan(jrch, k)
                tbs_chan(jrch, 0) += tbs_chan(jrch, k)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Routes one cell by the storage-coefficient method: it finds depth for the mean rate, derives
    ''' travel time and the outflow share, finds depth again for the outflow rate, then removes
    ''' seepage and evaporation from storage and outflow proportionally.
    ''' </summary>
    Public Sub rtday(ByVal jrch As Integer)

        'determine flow through reach

        'determine flow out of reach

        vol_chan1 = flw_chan(jrch) + flwout(jrch - 1)
        flw_chan(jrch) = vol_chan1


        ' Mean flow rate if the whole volume passed in one step.
        Dim sumo As Double = vol_chan1 / dt
        Dim sumc As Double = 0.0
        Dim d As Double = 0.0
        Dim ca, r, tb As Double
        ' Raises depth in steps of 0.01 until trapezoid Manning flow reaches the target, so depth
        ' resolution is 0.01; a zero target exits at once with d = 0.
        Do Until sumc >= sumo
            d += 0.01
            ca = (ch_wb + chside * d) * d
            r = (ch_wb + 2.0 * d * Math.Sqrt(1 + Math.Pow(chside, 2.0#)))
            tb = ca / r
            sumc = (ca * tb ^ 0.666 * ch_s ^ 0.5) / ch_n
        Loop
        dep_chan(jrch) = d
        rh_chan(jrch) = tb
        If jrch = 1 Then jrch = 1
        If d > ch_d Then MsgBox("average flowrate is greater than than the channel capacity at bank full!")
        Dim btp, b, f, g, h, hh As Double

        ' Top width inside the banks; above bank depth a wider overbank width is used.
        If d <= ch_d Then
            b = ch_wb + 2.0 * d * chside
        Else
            b = 5.0# * ch_w + 2.0 * (d - ch_d) * 4.0#
        End If

        If sumo > 0.0 Then
            vel_chan(jrch) = sumo / ca
            f = ch_l(jrch) / vel_chan(jrch)
            ' Storage coefficient: L = 2 at velocity 0.5 gives f = 4 and g = 20 / 18, capped to 1;
            ' f = 20 gives g = 0.4.
            g = 2.0 * dt / (2.0 * f + dt)
            If g > 1.0 Then g = 1.0
            flwout(jrch) = g * vol_chan1
            flw_chan(jrch) -= flwout(jrch)
            If flw_chan(jrch) < 0.0# Then flw_chan(jrch) = 0.0#

            sumc = 0.0#
            d = 0.0#

            ' Depth and hydraulic radius are recomputed for the actual outflow rate.
            Do Until sumc >= flwout(jrch) / dt
                d += 0.01
                ca = (ch_wb + chside * d) * d
                r = (ch_wb + 2.0 * d * Math.Sqrt(1 + Math.Pow(chside, 2.0#)))
                tb = ca / r
                sumc = (ca * tb ^ 0.666 * ch_s ^ 0.5) / ch_n
            Loop
            dep_chan(jrch) = d
            rh_chan(jrch) = tb

            'seepage losses through the channel bed, adj flwout
            If flwout(jrch) > 0.0 Then
                ' Seepage volume is conductivity times dt times length times wetted perimeter;
                ' both storage and outflow are scaled by the share that remains, floored at 0.
                h = 1.0 * dt * ch_k * ch_l(jrch) * r
                hh = 1.0 - h / (flw_chan(jrch) + flwout(jrch))
                If hh <= 0.0 Then hh = 0.0
                flw_chan(jrch) *= hh
                flwout(jrch) *= hh
            End If

            'evaporation storage, adj flwout
            If flwout(jrch) > 0.0# Then
                ' Evaporated depth over the step; when above bank depth and exceeding the overbank
                ' part, the rest is charged over the in-bank top width.
                btp = 1.0 * dt * evrch * pet
                If d <= ch_d Then
                    h = btp * ch_l(jrch) * b
                Else
                    If btp <= d - ch_d Then
                        h = btp * ch_l(jrch) * b
                    Else
                        h = d - ch_d
                        h = h + (btp - (d - ch_d))
                        b = ch_wb + 2.0 * ch_d * chside
                        h = h * ch_l(jrch) * b
                    End If
                End If
                hh = 1.0 - h / (flw_chan(jrch) + flwout(jrch))
                If hh <= 0.0 Then hh = 0.0
                flw_chan(jrch) *= hh
                flwout(jrch) *= hh
            End If
        Else
            ' No water: the cell is emptied.
            flwout(jrch) = 0.0
            flw_chan(jrch) = 0.0
            vel_chan(jrch) = 0.0
        End If

        If flw_chan(jrch) < 0.0 Then flw_chan(jrch) = 0.0

    End Sub

    ''' <summary>
    ''' Newton-Raphson solve for the depth y of a trapezoid at which Manning flow equals Q, starting
    ''' from y, or from the wide-channel estimate when y is 0; returns 0 for Q = 0 and -1 if not
    ''' converged after 1000 iterations.
    ''' </summary>
    Private Function NR_Manning(ByVal Q As Double, ByVal y As Double)
        Dim yold, fy, dfydy, psum, pdsum, t, t1, t3 As Double
        Dim iter As Int32

        If Q = 0.0# Then
            y = 0.0
            Return y
        End If

        If y = 0.0 Then y = (Q * ch_n / Math.Sqrt(ch_s) / ch_w) ^ (3.0 / 5.0)

        yold = -1.0
        iter = 0
        ' Derivative of the wetted perimeter with respect to depth.
        psum = 2.0 * Math.Sqrt(1 + chside ^ 2.0)
        Do While Math.Abs(yold - y) > 0.001 And iter < 1000
            yold = y
            t1 = ch_w * y + chside * y ^ 2.0
            pdsum = ch_w + y * psum
            t3 = t1 / pdsum
            t = ch_w + 2.0 * y * chside
            ' fy is area times hydraulic radius^(2/3) minus Q * n / sqrt(S); dfydy is its depth
            ' derivative, with t the top width.
            fy = t1 * t3 ^ (2.0 / 3.0) - Q * ch_n / Math.Sqrt(ch_s)
            dfydy = 5.0 / 3.0 * t * t3 ^ (2.0 / 3.0) - 2.0 / 3.0 * t3 ^ (5.0 / 3.0) * psum
            y = yold - fy / dfydy
            iter = iter + 1
        Loop
        If iter >= 1000 Then
            y = -1
        End If
        Return y
    End Function

    ''' <summary>
    ''' Explicit routing of one cell: continuity gives the new area and depth, and Manning gives
    ''' outflow; when the shallow-wave speed sqrt(g * hydraulic depth) is not below dx / dt it
    ''' switches to a Newton-Raphson normal-depth update of the upstream cell.
    ''' </summary>
    Private Sub rthflw3(ByVal jrch As Int32)
        Dim ta, tb, tc, rh, tsum, depday, th, pa As Double
        th = dep_chan(jrch)
        ta = ch_w * th + chside * th ^ 2.0
        ' New area equals old area plus net inflow volume over dx plus lateral inflow; in the
        ' overland test the first step from dry gives 0.0667 and depth 0.0667 / 100 = 0.000667.
        tsum = ta + (flwout(jrch - 1) - flwout(jrch)) / dx + qloc(jrch) * dt
        If chside = 0 Then
            depday = tsum / ch_w
        Else
            ' Positive root of chside * y^2 + ch_w * y - area = 0.
            depday = (Math.Sqrt(ch_w ^ 2.0 + 4.0 * chside * tsum) - ch_w) / 2.0 / chside
        End If
        tb = ch_w * depday + chside * depday ^ 2.0
        tc = tb / (ch_w + 2.0# * depday * chside)
        ' For the test's first step sqrt(9.81 * 0.000667) = 0.081 < 5 / 10, so the Manning branch
        ' runs.
        If Math.Sqrt(9.81 * tc) < dx / dt Then
            rh = tsum / (ch_w + 2.0 * depday * Math.Sqrt(1.0 + chside ^ 2.0))
            pa = tsum * rh ^ (2.0 / 3.0) * Math.Sqrt(ch_s) / ch_n
            dep_chan(jrch) = depday
            flwout(jrch) = pa * dt
        Else
            ' Sets the upstream cell to normal depth for its outflow rate, then takes the area
            ' change out of the passing flow and adds lateral inflow, floored at 0.
            th = dep_chan(jrch - 1)
            ta = ch_w * th + chside * th ^ 2.0
            pa = flwout(jrch - 1) / dt
            depday = NR_Manning(pa, th)
            If depday < 0.0 Then MsgBox("some problem in Newton-Raphson method!")
            tsum = ch_w * depday + chside * depday ^ 2.0
            dep_chan(jrch - 1) = depday
            pa = pa - dx / dt * (tsum - ta)
            pa = pa + qloc(jrch) * dx
            pa = Math.Max(pa, 0.0)
            flwout(jrch) = pa * dt
        End If
    End Sub

    ''' <summary>
    ''' Routes one cell by depth search: raises depth in 0.01 steps until storage plus half the
    ''' outflow plus seepage and evaporation reaches the available volume; a cell too shallow or
    ''' unable to cover its losses is emptied.
    ''' </summary>
    Public Sub rthflw2(ByVal jrch As Int32)

        'determine flow through reach

        vol_chan1 = flw_chan(jrch) + flwout(jrch - 1)

        'determine equilibrium volume based on outflow rate of
        '    previous hour, adjusted for evaporation
        Dim dep As Double = vol_chan1 - flwout(jrch) / 2.0
        'ch_l(jrch) = reach length, ch_wb = bottom width, chside = side slope of channel
        Dim ta = dep / ch_l(jrch)
        'find corresponding flow
        dep_chan(jrch) = Math.Sqrt(ta / chside + ch_wb ^ 2.0 / (4.0 * chside ^ 2.0)) - ch_wb / (2.0 * chside)
        ' Trial depth from the trapezoid area formula; below 0.01 the cell is emptied without
        ' searching.
        If dep_chan(jrch) < 0.01# Then
            flwout(jrch) = 0.0
            dep_chan(jrch) = 0.0#
            vel_chan(jrch) = 0.0#
            rh_chan(jrch) = 0.0
            flw_chan(jrch) = 0.0#
            Exit Sub
        End If
        Dim flwchan, tsum, th, evw, ev, tb, evl As Double
        tsum = 0.0
        dep_chan(jrch) = 0.0
        Do While tsum < dep
            dep_chan(jrch) += 0.01
            If dep_chan(jrch) > ch_d Then MsgBox("average flowrate is greater than than the channel capacity at bank full!")
            th = ch_wb + 2.0 * dep_chan(jrch) * chside
            ta = (ch_wb + chside * dep_chan(jrch)) * dep_chan(jrch)
            tb = ch_wb + 2.0 * dep_chan(jrch) * Math.Sqrt(1 + chside ^ 2.0)
            rh_chan(jrch) = ta / tb
            ' Seepage volume over the wetted perimeter and evaporation volume over the top width
            ' for this trial depth.
            evw = dt * ch_k * ch_l(jrch) * tb
            ev = dt * evrch * pet
            evl = ev * ch_l(jrch) * th
            If dep < (evw + evl) Then
                flwout(jrch) = 0.0
                dep_chan(jrch) = 0.0#
                vel_chan(jrch) = 0.0#
                rh_chan(jrch) = 0.0
                flw_chan(jrch) = 0.0#
                Exit Sub
            End If
            flwchan = ta * rh_chan(jrch) ^ 0.666 * Math.Sqrt(ch_s) / ch_n
            flw_chan(jrch) = ta * ch_l(jrch)
            flwout(jrch) = flwchan * dt
            ' Balance for the trial depth, compared with the volume left after half the previous
            ' outflow.
            tsum = flw_chan(jrch) + flwout(jrch) / 2.0 + evw + evl
        Loop
        ' Mean velocity from the last trial's flow rate and area.
        vel_chan(jrch) = flwchan / ta

    End Sub

#Region "PSTWAT"
    ''' <summary>
    ''' Moves chemical mass between the water column (pstw) and a bed layer 0.05 deep (pstd) using
    ''' fugacity capacities, caps each side at a solubility limit, then sends out the water-column
    ''' share matching the outflow; a dry cell only degrades bed mass.
    ''' </summary>
    Public Sub rthpst(ByVal jrch As Int32)
        Dim k As Int32
        Dim kbed, kwat, kdeg, fsed, volw, zw, cmaxw, cmaxd, mw, md, zb, zsus, zbed, focw, focb As Single
        Dim xmw As Single = 0.002
        Dim dzb, dw, db, wp, area, dtr As Single
        Dim xza As Single = 0.05
        Dim depb, dm, fw, fs, fn As Single
        Dim woverf As Boolean = False
        Dim doverf As Boolean = False

        'fugacity capacity of the bed sediment
        If tbs_chan(jrch, 0) > 0.0 Then
            focb = 0.0
            For k = 1 To 6
                ' Mass-weighted organic content of bed sediment over the six classes.
                focb += tbs_chan(jrch, k) * part_foc(k) / tbs_chan(jrch, 0)
            Next k
            zbed = Zwater * sgp * KOC * focb
        Else
            zbed = 0.0
        End If

        'phase fractions in the bed
        fw = fdw0 / (1.0! + ratio_fd)
        ' The three bed-phase fractions always sum to 1.
        fs = (1.0! - fdw0) / (1.0! + ratio_fd)
        fn = ratio_fd / (1.0! + ratio_fd)
        zb = fw * Zwater + fs * zbed + fn * Zwf
        ' Solubility limit scaled by the bed-to-water capacity ratio; mass above it marks the bed
        ' as over the limit.
        cmaxd = SOL * 1000000.0 * zb / Zwater
        md = pstd(jrch)
        If md > cmaxd Then doverf = True
        depb = xza
        mw = pstw(jrch)
        If dep_chan(jrch) <= 0.001 Then
            'no water in reach, degradation in the bed only
            kdeg = kmetd + khydro * (fw * Zwater) / zb
            dm = dt * kdeg * md
            md -= dm
            mw += pstout(jrch - 1)
            pstw(jrch) = mw
            pstd(jrch) = md
        Else
            volw = flw_chan(jrch)
            ' Volume fraction of suspended solids: mass over water volume over particle density.
            fsed = tss_chan(jrch, 0) / volw / sgp
            If fsed > 0.0 Then
                focw = 0.0
                For k = 1 To 6
                    focw += tss_chan(jrch, k) * part_foc(k) / tss_chan(jrch, 0)
                Next k
                zsus = Zwater * sgp * KOC * focw
            Else
                zsus = 0.0
            End If
            zw = (1.0! - fsed) * Zwater + fsed * zsus
            cmaxw = SOL * 1000000.0 * zw / Zwater
            ' Water-column mass includes this step's upstream inflow.
            mw = pstw(jrch) + pstout(jrch - 1)
            If mw > cmaxw Then woverf = True

            'effective diffusivities and diffusion lengths
            dw = Diffwater * (Zwater / zw)
            ' Bed diffusivity is reduced by the porosity-type factor fw^1.33; dzb is a diffusion
            ' length derived from it.
            db = Diffwater * (Zwater / zb) * fw ^ 1.33
            dzb = 318.0 * db ^ 0.683
            wp = ch_wb + 2.0 * dep_chan(jrch) * Math.Sqrt(1.0 + chside ^ 2.0)
            area = wp * ch_l(jrch)
            ' Transfer conductance from bed-side and water-side resistances in series, scaled by
            ' wetted area and fw.
            dtr = area * fw / (dzb / zb / db + xmw / zw / dw)
            kbed = dtr / depb / zb
            kwat = dtr / volw / zw
            ' When only one side is over its limit, it transfers at its limit rate; when neither
            ' is, the net flux is kbed * md - kwat * mw, and positive values move mass from bed to
            ' water.
            If woverf And doverf Then
                dm = 0.0
            ElseIf woverf Then
                dm = dt * kwat * cmaxw
                mw -= dm
                md += dm
            ElseIf doverf Then
                dm = dt * kbed * cmaxd
                mw += dm
                md -= dm
            Else
                dm = dt * (kbed * md - kwat * mw)
                mw += dm
                md -= dm
            End If
            ' Outflow share of water-column mass is flwout / (storage + flwout).
            pstout(jrch) = CSng(mw * flwout(jrch) / (volw + flwout(jrch)))
            mw -= pstout(jrch)
            pstw(jrch) = mw
            pstd(jrch) = md
        End If

    End Sub

#End Region

End Module
