' Stand-in for PFAM, the rice paddy model (pfamfortran2.exe) and its post-processor (pfampp1.exe),
' which cannot be had here; the build copies this program under both names. Both read the input
' file given as argument. As pfamfortran2 it floods the paddy on the flood calendar each year,
' applies the pesticide, lets it sorb to the paddy sediment (Koc) and degrade (aquatic
' metabolism, hydrolysis, photolysis), forms the degradate, and writes the daily paddy water
' concentrations to the raw file. As pfampp1 it turns the raw file into the daily file: each
' release (a drop of the water level to 0) is a "manual_release" day whose water reaches the
' canal, diluted by as much canal water; and a summary file.
Imports System.Globalization

Module Program
    Sub Main(args() As String)
        Dim inp() As String = IO.File.ReadAllLines(LocalPath(If(args.Length > 0, args(0), "PFAMinput.txt")))
        Dim outputs() As String = inp.Where(Function(l) l.EndsWith("_raw.txt") Or l.EndsWith("_day.txt") Or l.EndsWith("_sum.txt")).ToArray()
        If IO.Path.GetFileNameWithoutExtension(Environment.GetCommandLineArgs()(0)).ToLower().StartsWith("pfampp") Then
            PostProcess(outputs(0), outputs(1), outputs(2))
        Else
            Simulate(inp, outputs(0))
        End If
    End Sub

    Sub Simulate(inp() As String, rawFile As String)
        Dim pair = Function(n As Integer, c As Integer) Num(Fields(inp(n - 1))(c)) ' line n: parent,degradate
        Dim nChem As Integer = CInt(Num(inp(4)))
        Dim sent As Integer = Array.FindIndex(inp, Function(l) l.StartsWith("=====Application data sent"))
        Dim appDays() As String = Fields(inp(sent + 2)), appMonths() As String = Fields(inp(sent + 3)), rates() As String = Fields(inp(sent + 4))
        Dim met As Integer = Array.FindIndex(inp, Function(l) l.StartsWith("=====Met and flood"))
        Dim weather As List(Of Double()) = ReadWeather(inp(met + 1))
        Dim floodDay As Integer = CInt(Num(inp(met + 4))), floodMonth As Integer = CInt(Num(inp(met + 5)))
        Dim cycles() As String = Fields(inp(met + 6)), depths() As String = Fields(inp(met + 7))
        Dim physical As Integer = Array.FindIndex(inp, Function(l) l.StartsWith("=====Physical data"))
        Dim benthicDepth As Double = Num(inp(physical + 3)), porosity As Double = Num(inp(physical + 4)), bulkDensity As Double = Num(inp(physical + 5))
        Dim area As Double = Num(inp(physical + 16)) 'm2

        Dim mass(1), sediment(1) As Double 'kg in paddy water and in its sediment
        Dim lines As New List(Of String)
        Dim today As New Date(1961, 1, 1)
        For Each w As Double() In weather
            ' The water level: the depth of the last flood event passed this season, 0 outside it.
            Dim relDay As Integer = CInt((today - New Date(today.Year, floodMonth, floodDay)).TotalDays)
            Dim depth As Double = 0
            For e As Integer = 0 To cycles.Length - 1
                If cycles(e).Trim() <> "" AndAlso relDay >= Num(cycles(e)) Then depth = Num(depths(e))
            Next
            If relDay < 0 Then depth = 0
            For a As Integer = 0 To appDays.Length - 1
                If appDays(a).Trim() <> "" AndAlso today.Day = CInt(Num(appDays(a))) AndAlso today.Month = CInt(Num(appMonths(a))) Then mass(0) += Num(rates(a)) * area / 10000
            Next
            Dim conc(1) As Double
            For c As Integer = 0 To nChem - 1
                ' Water and sediment share the chemical at equilibrium, then each part decays.
                Dim kd As Double = pair(14, c) * 0.04 / 1000 'm3/kg
                Dim vWater As Double = Math.Max(depth, 0.005) * area
                Dim vSolids As Double = benthicDepth * area * bulkDensity * 1000
                Dim total As Double = mass(c) + sediment(c)
                Dim fWater As Double = (vWater + benthicDepth * area * porosity) / (vWater + benthicDepth * area * porosity + kd * vSolids)
                Dim kWater As Double = Rate(pair(6, c)) + Rate(pair(10, c)) + Rate(pair(9, c))
                Dim kSediment As Double = Rate(pair(7, c)) + Rate(pair(10, c))
                Dim lostWater As Double = total * fWater * (1 - Math.Exp(-kWater))
                Dim lostSediment As Double = total * (1 - fWater) * (1 - Math.Exp(-kSediment))
                mass(c) = total * fWater - lostWater
                sediment(c) = total * (1 - fWater) - lostSediment
                conc(c) = If(depth > 0, mass(c) / vWater * 1000000.0, 0) 'µg/L
                If c = 0 AndAlso nChem > 1 Then mass(1) += (lostWater * Num(inp(20)) + lostSediment * Num(inp(21))) * pair(11, 1) / pair(11, 0)
            Next
            lines.Add(today.ToString("yyyy MM dd", CultureInfo.InvariantCulture) & " " & depth.ToString("0.0000", CultureInfo.InvariantCulture) & " " & E(conc(0)) & " " & E(conc(1)))
            ' A drained paddy keeps only what its sediment holds.
            If depth = 0 Then
                mass(0) = 0
                mass(1) = 0
            End If
            today = today.AddDays(1)
        Next
        WriteLines(rawFile, lines)
    End Sub

    Sub PostProcess(rawFile As String, dayFile As String, sumFile As String)
        Dim raw() As String = IO.File.ReadAllLines(LocalPath(rawFile))
        Dim lines As New List(Of String) From {"PFAM daily output (stand-in)", "Columns: year month day status depth(m)", "  canal parent (ug/L), -, -, paddy parent (ug/L), -,",
            "  canal degradate (ug/L), -, -, paddy degradate (ug/L), -", "", "", "", "", "------------------------------------------------------------"}
        Dim peaks As New Dictionary(Of String, Double)
        For i As Integer = 0 To raw.Length - 1
            Dim f() As String = raw(i).Split(" "c)
            Dim depth As Double = Num(f(3))
            Dim nextDepth As Double = If(i + 1 < raw.Length, Num(raw(i + 1).Split(" "c)(3)), depth)
            Dim release As Boolean = depth > 0 And nextDepth = 0
            Dim cP As Double = Num(f(4)), cD As Double = Num(f(5))
            lines.Add(String.Join(" ", f(0), f(1), f(2), If(release, "manual_release", If(depth > 0, "flooded", "dry")), f(3),
                                  E(If(release, cP / 2, 0)), "0", "0", E(cP), "0", E(If(release, cD / 2, 0)), "0", "0", E(cD), "0"))
            If release Then peaks(f(0)) = Math.Max(If(peaks.ContainsKey(f(0)), peaks(f(0)), 0), cP / 2)
        Next
        WriteLines(dayFile, lines)
        WriteLines(sumFile, {"Annual peak canal concentration of the parent (ug/L) (stand-in)"}.Concat(peaks.Select(Function(p) p.Key & " " & E(p.Value))))
    End Sub
End Module
