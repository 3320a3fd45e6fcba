' Stand-in for PRZM 5 (PRZM502.exe, PRZM508.exe), the field runoff and erosion model, which cannot
' be had here. It reads przm5.inp in the current folder and the weather file it names, and writes
' the daily edge-of-field series PRZM5.ZTS: runoff by the curve number method, erosion by MUSLE,
' and the pesticide (and degradate) that runoff and erosion take from a 2-cm mixing zone where the
' applications land, sorb and decay.
Imports System.Text.RegularExpressions

Module Program
    Const MixingDepth As Double = 2 'cm

    Sub Main()
        Dim rec As Dictionary(Of String, List(Of String)) = ReadRecords("przm5.inp")
        Dim weather As List(Of Double()) = ReadWeather(rec("A1")(0))
        Dim output As String = rec("A2")(0).Trim()

        Dim r3() As String = Fields(rec("3")(0))
        Dim uslek As Double = Num(r3(0)), uslels As Double = Num(r3(1)), uslep As Double = Num(r3(2)), afield As Double = Num(r3(3))

        ' Hydrology periods from their first day: PRZM 5.02 lists the dates, C and CN in records
        ' 7, 8 and 10; PRZM 5.08 gives one line a period in record 5 (dd, mm, , C, n, CN).
        Dim periods As New List(Of Double()) ' day of year, USLE C, CN
        If rec.ContainsKey("10") Then
            Dim dates() As String = Fields(rec("7")(0)), c() As String = Fields(rec("8")(0)), cn() As String = Fields(rec("10")(0))
            For i As Integer = 0 To dates.Length - 1
                If dates(i).Trim().Length = 4 Then periods.Add({DayOfYear(CInt(dates(i).Substring(2, 2)), CInt(dates(i).Substring(0, 2))), Num(c(i)), Num(cn(i))})
            Next
        Else
            For Each line As String In rec("5")
                Dim f() As String = Fields(line)
                periods.Add({DayOfYear(CInt(Num(f(1))), CInt(Num(f(0)))), Num(f(3)), Num(f(5))})
            Next
        End If
        periods.Sort(Function(a, b) a(0).CompareTo(b(0)))

        ' The top horizon: #, thk, Del, Dsp, bd, W0, FC, WP, oc, ...
        Dim top() As String = Fields(rec(If(rec.ContainsKey("10"), "19", "15"))(0))
        Dim bd As Double = Num(top(4)), fc As Double = Num(top(6)), wp As Double = Num(top(7))

        ' PRZM 5.02 writes record C1 in columns, PRZM 5.08 with commas.
        Dim nChem As Integer = CInt(Num(rec("C1")(0).Split(New Char() {","c, " "c}, StringSplitOptions.RemoveEmptyEntries)(1)))
        Dim kd() As String = Fields(rec("C7")(0)), decay() As String = Fields(rec("C8")(0))
        Dim kd1 As Double = Num(kd(0)), k1 As Double = Num(decay(0))
        Dim kd2, k2, conversion, mwRatio As Double
        If nChem > 1 Then
            kd2 = Num(kd(1))
            k2 = Num(decay(3))
            conversion = Num(Fields(rec("C9")(0))(0))
            mwRatio = Num(Fields(rec("U2").First(Function(l) l.StartsWith("RFLX,2")))(5))
        End If

        ' Applications: date, then the mass (g/cm2) that reaches the mixing zone from each zone's
        ' rate (kg/ha) and efficiency.
        Dim applications As New Dictionary(Of Date, Double)
        For Each line As String In rec("C2")
            Dim f() As String = Fields(line)
            Dim year As Integer = CInt(Num(f(2)))
            If year < 100 Then year += 1900
            Dim day As New Date(year, CInt(Num(f(1))), CInt(Num(f(0))))
            Dim cam As Integer = CInt(Num(f(3))), depth As Double = Num(f(4))
            Dim fraction As Double = If(cam = 8, If(depth <= MixingDepth, 1, 0), If(depth <= MixingDepth, 1, MixingDepth / depth))
            Dim mass As Double = 0
            For z As Integer = 5 To f.Length - 2 Step 5
                If z + 1 < f.Length Then mass += Num(f(z)) * Num(f(z + 1)) * 0.00001 * fraction
            Next
            If applications.ContainsKey(day) Then applications(day) += mass Else applications(day) = mass
        Next

        Dim lines As New List(Of String) From {"PRZM5 time series (stand-in)", "", "  Year Mo Dy         RUNF0         ESLS0         RFLX1         EFLX1         RFLX2         EFLX2          SWTR          IRRG"}
        Dim m1, m2 As Double
        Dim theta As Double = fc
        Dim today As New Date(1961, 1, 1)
        For Each w As Double() In weather
            Dim precip As Double = w(0), evap As Double = w(1)
            Dim period As Double() = periods.LastOrDefault(Function(p) p(0) <= today.DayOfYear)
            If period Is Nothing Then period = periods.Last()
            Dim s As Double = 254 / period(2) - 2.54 'cm
            Dim runoff As Double = If(precip > 0.2 * s, (precip - 0.2 * s) ^ 2 / (precip + 0.8 * s), 0)
            Dim volume As Double = runoff / 100 * afield * 10000 'm3
            Dim erosion As Double = If(volume > 0, 11.8 * (volume * volume / 21600) ^ 0.56 * uslek * uslels * period(1) * uslep, 0) 't
            theta = Math.Max(wp, Math.Min(fc, theta + (precip - runoff - 0.7 * evap) / (MixingDepth * 5)))

            If applications.ContainsKey(today) Then m1 += applications(today)
            Dim before As Double = m1
            m1 *= Math.Exp(-k1)
            m2 = m2 * Math.Exp(-k2) + (before - m1) * conversion
            Dim sediment As Double = erosion * 1000000.0 / (afield * 100000000.0) 'g/cm2
            Dim f1() As Double = Losses(m1, kd1, bd, theta, runoff, sediment)
            Dim f2() As Double = Losses(m2, kd2, bd, theta, runoff, sediment)
            m1 -= f1(0) + f1(1)
            m2 -= f2(0) + f2(1)

            lines.Add(today.Year.ToString.PadLeft(6) & today.Month.ToString.PadLeft(3) & today.Day.ToString.PadLeft(3) &
                      String.Join("", {runoff, erosion, f1(0), f1(1), f2(0) * mwRatio, f2(1) * mwRatio, theta, 0.0}.Select(Function(v) E(v).PadLeft(14))))
            today = today.AddDays(1)
        Next
        WriteLines(output, lines)
    End Sub

    ''' <summary>Dissolved mass that runoff (cm) takes and sorbed mass that sediment (g/cm2) takes, g/cm2.</summary>
    Function Losses(mass As Double, kd As Double, bd As Double, theta As Double, runoff As Double, sediment As Double) As Double()
        If mass <= 0 Then Return {0, 0}
        Dim cWater As Double = mass / (MixingDepth * (theta + kd * bd)) 'g/cm3
        Dim dissolved As Double = runoff * cWater, sorbed As Double = sediment * kd * cWater
        Dim total As Double = dissolved + sorbed
        If total > mass Then
            dissolved *= mass / total
            sorbed *= mass / total
        End If
        Return {dissolved, sorbed}
    End Function

    Function DayOfYear(month As Integer, day As Integer) As Double
        Return New Date(1961, month, day).DayOfYear
    End Function

    ''' <summary>The data lines of each record, by the label of the comment line before them ("***Record C2 ...").</summary>
    Function ReadRecords(path As String) As Dictionary(Of String, List(Of String))
        Dim rec As New Dictionary(Of String, List(Of String))
        Dim label As String = Nothing
        For Each line As String In IO.File.ReadAllLines(LocalPath(path))
            If line.StartsWith("***") Then
                Dim m As Match = Regex.Match(line, "Record\s+([A-Z]?\d+[A-Z]?)")
                If m.Success Then
                    label = m.Groups(1).Value
                    If Not rec.ContainsKey(label) Then rec(label) = New List(Of String)
                End If
            ElseIf label IsNot Nothing AndAlso line.Trim() <> "" Then
                rec(label).Add(line)
            End If
        Next
        Return rec
    End Function
End Module
