' Routes discharge down a channel of n cells of length dx, solving for area and depth at each node
' for every time step. Every routine shares the module-level geometry (slope, roughness, width,
' side slope) and the arrays Q, A, y and qloc. FlowRouting calls Simunek_Overland_Test2 first,
' because that call sets the geometry and sizes the arrays. Each time step then marches
' downstream, calling rthflw5 for each reach; rthflw5 finds the new area by Newton iteration,
' using geometry for Manning discharge. Node depths for every step are written to a text file.
Imports System.IO

Imports PREM.TableFun
Imports PREM.SysFun
Module ReceivingWater2
    ''' <summary>
    ''' Side slope is horizontal per vertical on each side; 0 makes the section rectangular in
    ''' geometry and NR_Manning.
    ''' </summary>
    Dim ch_s, ch_n, ch_w, chside As Double
    ''' <summary>
    ''' Indexed 0 to n, where node 0 is the upstream boundary; qloc is lateral inflow per unit
    ''' length.
    ''' </summary>
    Dim qloc(), Q(), A(), y() As Double
    ''' <summary>
    ''' Weight of the new time level in rthflw5's spatial discharge difference; 0.5 weights old and
    ''' new levels equally.
    ''' </summary>
    Dim omega As Single
    Dim TT, LL As Double
    Dim n As Integer
    Dim dx As Integer
    Dim dt As Integer
    ''' <summary>
    ''' Once the step time reaches this value plus dt, FlowRouting zeroes the upstream boundary and
    ''' all lateral inflow.
    ''' </summary>
    Dim tend_qloc As Integer
    Dim ch_shape As String

    ''' <summary>
    ''' Shows a message box, then returns the smaller of dtin and the time a kinematic wave takes to
    ''' travel a third of the channel.
    ''' </summary>
    Private Function timeinterval(ByVal Qin As Double, ByVal dtin As Integer)
        Dim dxe As Double
        Dim dte As Double
        Dim msg As String
        ' Wide-channel wave speed; for the overland test (Q=0.667, w=100, s=n=0.01) it gives about
        ' 0.54 m/s, so dte is about 62 s and dtin=10 is kept.
        dxe = ch_s ^ 0.3 / ch_n ^ 0.6 * (Qin / ch_w) ^ 0.4
        dte = LL / 3 / dxe
        dte = Math.Min(dtin, dte)
        msg = "c=" & FF(dxe, 5, 1) & " and dt=" & FF(dte, 5, 1)
        msg = msg & vbCr & "suggested dx=" & FF(dxe * dte, 5, 1)
        msg = msg & vbCr & "current dx=" & dx
        MsgBox(msg)
        Return dte
    End Function
    Private Sub OpenChannelFlow_Test()
        Dim yA() As Double
        Dim Qin, r, c1 As Double
        Dim msg As String
        ch_shape = "trapezoidal"
        chside = 1
        ch_s = 0.02
        ch_n = 0.025
        LL = 100.0
        TT = 7200.0
        tend_qloc = 3600 'seconds
        ch_w = 1.1 'm
        dt = 10 'used only as initial guess for timeinterval function
        dx = 5
        ' With LL=100 and dx=5 this gives 20 cells, so the arrays hold nodes 0 to 20.
        n = LL / dx
        ReDim Q(n)
        ReDim A(n)
        ReDim y(n)
        ReDim qloc(n)
        Qin = 0.004
        Q(0) = Qin
        yA = NR_Manning(Q(0), 0)
        y(0) = yA(0)
        A(0) = yA(1)
        r = yA(2)
        ' Manning velocity at the normal depth, displayed as c.
        c1 = r ^ (2 / 3) * Math.Sqrt(ch_s) / ch_n
        msg = "c=" & FF(c1, 5, 1)
        MsgBox(msg)
    End Sub
    Private Sub Simunek_Overland_Test2()
        Dim i As Integer

        ch_shape = "rectangular"
        chside = 0
        ch_s = 0.01
        ch_n = 0.01
        LL = 100 '100 m length for testing
        TT = 240
        tend_qloc = TT
        ch_w = LL
        dt = 10
        dx = 5
        ' The Double result is rounded on assignment to the Integer dt.
        dt = timeinterval(0.0000667 * ch_w * LL, dt)
        n = LL / dx
        ReDim Q(n)
        ReDim A(n)
        ReDim y(n)
        ReDim qloc(n)
        For i = 0 To n
            ' Uniform lateral inflow per metre of channel, 0.00667 for the 100 m width; tend_qloc
            ' equals TT here, so the cutoff in FlowRouting is never reached.
            qloc(i) = 0.0000667 * ch_w
        Next i

    End Sub

    Public Sub FlowRouting()
        '
        'This function solves for the flow routing equation.
        '
        Dim Qout As Double, vout As Double
        Dim Qin As Double, Vin As Double
        Dim dyAvQ() As Double
        '
        omega = 0.5
        ' Must run before the loop, because it sizes Q, A, y and qloc and sets dt, n and TT.
        Call Simunek_Overland_Test2()
        Dim fname As String
        fname = "d:\temp.txt"
        Dim sw As StreamWriter
        sw = New StreamWriter(fname, False)

        Dim i As Integer, jrch As Integer
        Dim s1 As String = Nothing
        For i = dt To TT Step dt
            If i = tend_qloc + dt Then
                Q(0) = 0.0
                A(0) = 0.0
                y(0) = 0.0
                For jrch = 1 To n
                    qloc(jrch) = 0.0
                Next jrch
            End If
            ' Solving reach jrch reads Q(jrch-1) and Q(jrch) as previous-step values, so the new
            ' value at node jrch-1 is stored only after its downstream reach has been solved.
            For jrch = 1 To n
                If jrch = 1 Then
                    Qin = Q(0)
                    Vin = A(0)
                Else
                    Qin = Qout
                    Vin = vout
                End If
                dyAvQ = rthflw5(jrch, Qin, Vin)
                Qout = dyAvQ(3)
                vout = dyAvQ(1)
                ' Q(0) and A(0) are the boundary and are never overwritten here.
                If jrch > 1 Then
                    Q(jrch - 1) = Qin
                    A(jrch - 1) = Vin
                End If
            Next jrch

            Q(n) = Qout
            A(n) = vout
            s1 = Nothing
            For jrch = 0 To n
                ' Depths are written in hundredths of the length unit, nodes 0 to n,
                ' comma-terminated.
                s1 = s1 & FF(y(jrch) * 100, 5, 2) & ","
            Next
            sw.WriteLine(s1)
            sw.Flush()

        Next i
        sw.Close()
        sw = Nothing
    End Sub

    ''' <summary>
    ''' Newton-Raphson for normal depth, solving A·r^(2/3) = Q·n/√s; a zero discharge returns all
    ''' zeros without iterating.
    ''' </summary>
    Private Function NR_Manning(ByVal Qin As Double, ByVal yin As Double) As Double()
        'yin as initial condition
        'returns:   yf final y
        '           A1  final A
        '           r   final hydraulic radius
        Dim yf, A1, r, fy, dfy, P, dPdy As Double
        Dim K1 As Integer
        Dim yout(2) As Double
        If Qin = 0 Then
            Return yout
        End If
        ' A zero starting depth is replaced with the wide-rectangle estimate.
        If yin = 0 Then yin = (Qin * ch_n / Math.Sqrt(ch_s) / ch_w) ^ (3 / 5)
        yf = -1
        K1 = 0
        Dim con As Double
        con = 2 * Math.Sqrt(1 + chside ^ 2)
        ' Stops when the depth changes by 0.001 or less, or after 1000 iterations.
        Do While Math.Abs(yf - yin) > 0.001 And K1 < 1000
            yf = yin
            A1 = ch_w * yin + chside * yin ^ 2
            P = ch_w + yin * con
            r = A1 / P
            dPdy = ch_w + 2 * yin * chside
            fy = A1 * r ^ (2 / 3) - Qin * ch_n / Math.Sqrt(ch_s)
            ' Derivative of A·r^(2/3) with respect to depth; dPdy here holds dA/dy and con is
            ' dP/dy.
            dfy = 5 / 3 * dPdy * r ^ (2 / 3) - 2 / 3 * r ^ (5 / 3) * con
            yin = yf - fy / dfy
            K1 = K1 + 1
        Loop
        If K1 >= 1000 Then
            yf = -1
        End If
        ' A1 and r belong to the depth before this last Newton step.
        yout(0) = yin
        yout(1) = A1
        yout(2) = r

        Return yout
    End Function
    ''' <summary>
    ''' Power-law routing with Q = c·A^exp; DX1 acts as a Courant number that chooses the update
    ''' form.
    ''' </summary>
    Private Function rthflw4(ByVal jrch As Integer, ByVal Qc As Double, ByVal Ac As Double) As Double()
        'Solving for flow rate and cross-section area at reach jrch
        Dim c, exp As Double
        Dim Qp, Ap, Qt, At, DX1, Qout, Aout As Double
        Dim yout() As Double
        Qp = Q(jrch - 1)
        Ap = A(jrch - 1)
        Qt = Q(jrch)
        At = A(jrch)

        Select Case ch_shape
            Case "trapezoidal"
                exp = 5.0 / 3.0
                If Qp = 0.0 Then
                    c = Math.Sqrt(ch_s) / ch_n * ch_w ^ (-2.0 / 3.0)
                Else
                    c = Qp / Ap ^ exp
                End If

            Case "rectangular"
                exp = 5.0 / 3.0
                c = Math.Sqrt(ch_s) / ch_n * ch_w ^ (-2.0 / 3.0)
            Case "triangular"
                exp = 4.0 / 3.0
                c = 0.63 * Math.Sqrt(ch_s) / ch_n * (chside / (1 + chside ^ 2)) ^ (1.0 / 3.0)
        End Select
        If qloc(jrch) > 0 Then
            DX1 = c / qloc(jrch) / dx * ((qloc(jrch) * dt + Ap) ^ exp - Ap ^ exp)
        Else
            DX1 = exp * Qp / Ap * dt / dx
        End If
        ' For DX1 of 1 or more, discharge comes from continuity and area is found by inverting the
        ' power law; otherwise area is updated explicitly.
        If DX1 >= 1 Then
            Qout = Qc + qloc(jrch) * dx - dx / dt * (Ac - Ap)
            Aout = (Qout / c) ^ (1 / exp)
        Else
            Aout = At + qloc(jrch) * dt - c * exp * dt / dx * ((At + Ap) / 2) ^ (exp - 1) * (At - Ap)
            Qout = c * Aout ^ exp
        End If
        If chside = 0 Then
            y(jrch) = Aout / ch_w
        Else
            ' Positive root of w·y + z·y² = A.
            y(jrch) = (Math.Sqrt(ch_w ^ 2 + 4 * chside * Aout) - ch_w) / 2 / chside
        End If

        ReDim yout(1)
        yout(0) = Qout
        yout(1) = Aout
        Return yout
    End Function
    ''' <summary>
    ''' Returns depth, area, hydraulic radius and Manning discharge for a trapezoidal section.
    ''' </summary>
    Private Function geometry(ByVal yin As Double) As Double()
        '
        'Computing wetted area for a given flow depth
        '
        Dim A, P, r, R1 As Double
        Dim output(3) As Double
        A = ch_w * yin + chside * yin ^ 2
        R1 = 2 * Math.Sqrt(1 + chside ^ 2)
        P = ch_w + yin * R1
        r = A / P
        output(0) = yin
        output(1) = A
        output(2) = r
        output(3) = Math.Sqrt(ch_s) / ch_n * A * r ^ (2 / 3)
        Return output
    End Function
    ''' <summary>
    ''' Newton iteration on area, starting from zero depth; returns the geometry array with index 1
    ''' as area and index 3 as discharge, and stores the depth in y(jrch).
    ''' </summary>
    Private Function rthflw5(ByVal jrch As Integer, ByVal Qc As Double, ByVal Ac As Double) As Double()
        'Solving for flow rate and cross-section area at reach jrch
        Dim Qp, Ap, Qt, At, Qout, Aout As Double
        Dim DQDX, k1, y2, theta As Double
        Dim Q2, Q3, r1, r2 As Double
        Dim yAQr(3) As Double

        Dim yerror As Double, yold As Double
        Dim K2 As Integer
        Qp = Q(jrch - 1)
        Ap = A(jrch - 1)
        Qt = Q(jrch)
        At = A(jrch)
        yold = -1
        yerror = 0
        Aout = 0
        K2 = 0
        Dim yfirst, qfirst As Double
        Do While Math.Abs(yerror - yold) > 0.0005 And K2 < 1000
            K2 = K2 + 1
            yold = yerror
            qfirst = Aout
            yAQr = geometry(yerror)
            Aout = yAQr(1)
            Qout = yAQr(3)
            ' Residual of the weighted box-scheme continuity equation; for the first reach of the
            ' overland test it is Qout + 0.5·Aout − 0.0667.
            k1 = Qout - Qc + (1 - omega) / omega * (Qt - Qp) + dx / 2 / dt / omega * (Aout - At + Ac - Ap) - qloc(jrch) * dx / omega

            ' dQ/dA is estimated from depths 0.0005 above and below the current one, with the
            ' lower depth clamped at zero.
            yfirst = Math.Max(yerror - 0.0005, 0)
            yAQr = geometry(yfirst)
            r2 = yAQr(1)
            Q3 = yAQr(3)
            y2 = yerror + 0.0005
            yAQr = geometry(y2)
            r1 = yAQr(1)
            Q2 = yAQr(3)
            theta = (Q3 - Q2) / (r2 - r1)
            DQDX = theta + dx / 2 / dt / omega
            ' qfirst is the previous area estimate; a negative result is clamped to zero on the
            ' next line.
            Aout = qfirst - k1 / DQDX
            If Aout < 0 Then Aout = 0.0
            If chside = 0 Then
                yerror = Aout / ch_w
            Else
                yerror = (Math.Sqrt(ch_w ^ 2 + 4 * chside * Aout) - ch_w) / 2 / chside
            End If
            yAQr = geometry(yerror)
            Qout = yAQr(3)
        Loop
        y(jrch) = yerror
        yAQr(1) = Aout
        yAQr(3) = Qout

        Return yAQr
    End Function

End Module
