' Stand-in for VVWM (VVWM102.exe, VVWM1032.exe), the receiving water-body model, which cannot be
' had here. Started with the transfer file's name in the folder that holds it and PRZM5.ZTS, it
' mixes each day's runoff, erosion and spray drift into a water column and a benthic layer of
' constant volume, where the chemical sorbs (Koc or Kd), degrades (metabolism, hydrolysis,
' photolysis), moves between the layers and washes out with the flow. It writes the daily
' concentrations of the parent (and degradate) and a summary, named in the transfer file.
Imports System.Globalization

Module Program
    Sub Main(args() As String)
        Dim t() As String = IO.File.ReadAllLines(LocalPath(If(args.Length > 0, args(0), "vvwmTransfer.txt")))
        ' Line n of the transfer file is t(n - 1).
        Dim L = Function(n As Integer) t(n - 1)
        Dim P = Function(n As Integer, i As Integer) Num(Fields(t(n - 1))(i))
        Dim nChem As Integer = CInt(Num(L(3)))
        Dim useKoc As Boolean = L(4).Trim().Equals("True", StringComparison.OrdinalIgnoreCase)

        Dim afield As Double = Num(L(59)), awater As Double = Num(L(60)), depth As Double = Num(L(61))
        Dim vWater As Double = awater * depth
        Dim benthicDepth As Double = Num(L(41)), porosity As Double = Num(L(42)), bulkDensity As Double = Num(L(43))
        Dim vBenthic As Double = awater * benthicDepth
        Dim exchange As Double = Num(L(39)) * 86400 * awater 'm3/day
        Dim prben As Double = Num(L(40)), sused As Double = Num(L(48)) / 1000 'kg/m3
        Dim baseflow As Double = Num(L(65)) * 86400

        ' Daily inputs from PRZM5.ZTS, day 1 = 1961-01-01.
        Dim zts As New List(Of Double())
        For Each line As String In IO.File.ReadAllLines(LocalPath("PRZM5.ZTS")).Skip(3)
            Dim f() As String = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If f.Length >= 9 Then zts.Add({Num(f(3)), Num(f(4)), Num(f(5)), Num(f(6)), Num(f(7)), Num(f(8))})
        Next
        Dim days As Integer = zts.Count

        ' Spray drift (kg) on the application days.
        Dim drift(days) As Double
        Dim appDays() As String = Fields(L(57)), masses() As String = Fields(L(63))
        For i As Integer = 0 To appDays.Length - 1
            If appDays(i).Trim() <> "" AndAlso CInt(Num(appDays(i))) <= days Then drift(CInt(Num(appDays(i)))) += Num(masses(i))
        Next

        Dim results As New List(Of Double(,))
        For c As Integer = 0 To nChem - 1
            results.Add(New Double(days, 2) {})
        Next
        ' Each chemical: sorption, rates in water and benthos; the degradate forms from the
        ' parent's metabolic loss by DKW (water) and DKD (benthic), on a molar basis.
        Dim mw As Double = P(16, 0), mwDeg As Double = If(nChem > 1, P(16, 1), mw)
        Dim mWater(nChem - 1), mBenthic(nChem - 1) As Double
        For day As Integer = 1 To days
            Dim z() As Double = zts(day - 1)
            Dim inflow As Double = z(0) / 100 * afield
            Dim formedWater, formedBenthic As Double
            For c As Integer = 0 To nChem - 1
                Dim kd1, kd2 As Double
                If useKoc Then
                    kd1 = P(5, c) * P(50, 0) / 1000 'm3/kg
                    kd2 = P(5, c) * P(44, 0) / 1000
                Else
                    kd1 = P(5, 0) / 1000
                    kd2 = kd1
                End If
                Dim kWater As Double = Rate(P(6, c)) + Rate(P(12, c)) + Rate(P(10, c))
                Dim kBenthic As Double = Rate(P(8, c)) + Rate(P(12, c))
                Dim rfl As Double = z(2 + 2 * c) * afield * 10 'g/cm2 over the field, in kg
                Dim efl As Double = z(3 + 2 * c) * afield * 10
                mWater(c) += rfl + (1 - prben) * efl + If(c = 0, drift(day), 0)
                mBenthic(c) += prben * efl
                If c = 1 Then
                    mWater(c) += formedWater
                    mBenthic(c) += formedBenthic
                End If
                Dim cWater As Double = mWater(c) / (vWater * (1 + kd1 * sused))
                Dim peak As Double = cWater
                Dim cPore As Double = mBenthic(c) / (vBenthic * (porosity + kd2 * bulkDensity * 1000))
                Dim transfer As Double = exchange * (cWater - cPore)
                Dim lossWater As Double = mWater(c) * (1 - Math.Exp(-kWater))
                Dim lossBenthic As Double = mBenthic(c) * (1 - Math.Exp(-kBenthic))
                Dim washout As Double = Math.Min(mWater(c) - lossWater, cWater * (inflow + baseflow))
                mWater(c) = Math.Max(0, mWater(c) - lossWater - washout - transfer)
                mBenthic(c) = Math.Max(0, mBenthic(c) - lossBenthic + transfer)
                If c = 0 AndAlso nChem > 1 Then
                    formedWater = lossWater * P(19, 0) * mwDeg / mw
                    formedBenthic = lossBenthic * P(20, 0) * mwDeg / mw
                End If
                Dim cEnd As Double = mWater(c) / (vWater * (1 + kd1 * sused))
                results(c)(day, 0) = (peak + cEnd) / 2
                results(c)(day, 1) = mBenthic(c) / (vBenthic * (porosity + kd2 * bulkDensity * 1000))
                results(c)(day, 2) = peak
            Next
        Next

        For c As Integer = 0 To nChem - 1
            Dim daily As New List(Of String) From {" col 1: Daily Depth (m)", " col 2: Daily Average Aqueous Conc. in Water Columm, kg/m3 ",
                " col 3: Daily Average Aqueous Conc. in Benthic Zone, kg/m3", " col 4: Daily Peak Aqueous Conc. in Water Column, kg/m3",
                "       22280 = Start Day (number of days since 1900)"}
            For day As Integer = 1 To days
                daily.Add(depth.ToString("0.000", CultureInfo.InvariantCulture).PadLeft(7) & "     ," & E(results(c)(day, 0)).PadLeft(12) & "," &
                          E(results(c)(day, 1)).PadLeft(12) & "," & E(results(c)(day, 2)).PadLeft(12) & ",")
            Next
            WriteLines(L(69 + c), daily)
            WriteLines(L(72 + c), Summary(L(2), results(c), days, zts, drift, c, afield))
        Next
    End Sub

    ''' <summary>
    ''' The 1-in-10-year peak (line 10) and annual average (line 13) in µg/L at columns 23-31, and
    ''' the mass (kg) that came by runoff, erosion and drift at columns 39-48 of lines 67 to 69.
    ''' </summary>
    Function Summary(chemical As String, result As Double(,), days As Integer, zts As List(Of Double()), drift As Double(), c As Integer, afield As Double) As List(Of String)
        Dim peaks As New List(Of Double), means As New List(Of Double)
        Dim start As New Date(1961, 1, 1)
        For Each yr In Enumerable.Range(1, days).GroupBy(Function(d) start.AddDays(d - 1).Year)
            peaks.Add(yr.Max(Function(d) result(d, 2)) * 1000000.0)
            means.Add(yr.Average(Function(d) result(d, 0)) * 1000000.0)
        Next
        Dim tenth = Function(values As List(Of Double)) values.OrderByDescending(Function(v) v).ElementAt(Math.Min(values.Count - 1, values.Count \ 10))
        Dim lines As New List(Of String)
        For i As Integer = 1 To 75
            lines.Add("")
        Next
        lines(0) = "Summary of the water body (stand-in) for " & chemical
        lines(9) = "1-in-10 yr peak (ppb) " & tenth(peaks).ToString("0.000E+00", CultureInfo.InvariantCulture).PadRight(9)
        lines(12) = "1-in-10 yr mean (ppb) " & tenth(means).ToString("0.000E+00", CultureInfo.InvariantCulture).PadRight(9)
        lines(66) = "Mass from runoff, total (kg)          " & (zts.Sum(Function(z) z(2 + 2 * c)) * afield * 10).ToString("0.000E+000", CultureInfo.InvariantCulture)
        lines(67) = "Mass from erosion, total (kg)         " & (zts.Sum(Function(z) z(3 + 2 * c)) * afield * 10).ToString("0.000E+000", CultureInfo.InvariantCulture)
        lines(68) = "Mass from spray drift, total (kg)     " & (If(c = 0, drift.Sum(), 0)).ToString("0.000E+000", CultureInfo.InvariantCulture)
        Return lines
    End Function
End Module
