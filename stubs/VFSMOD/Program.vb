' Stand-in for VFSMOD (vfsm.exe), the vegetative filter strip model, which cannot be had here.
' Started as "vfsm.exe vfsm.prj" in its folder, it reads the event's inputs that vfsm.prj names
' (strip, rain, runoff hydrograph, sediment, soil), lets the strip infiltrate at the soil's
' saturated conductivity for the event's duration and trap sediment along its length, and writes
' the summary of buffer performance indicators to the output file vfsm.prj names.
Imports System.Globalization
Imports System.IO

Module Program
    Sub Main(args() As String)
        ' vfsm.prj: "key=file" lines (ikw, irn, iro, isd, iso, osp).
        Dim files As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each line As String In File.ReadAllLines(LocalPath(If(args.Length > 0, args(0), "vfsm.prj")))
            Dim kv() As String = line.Split("="c)
            If kv.Length = 2 Then files(kv(0).Trim()) = kv(1).Trim()
        Next
        Dim Read = Function(key As String) File.ReadAllLines(LocalPath(files(key))).Select(Function(l) l.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)).ToArray()

        Dim ikw = Read("ikw")
        Dim fieldWidth As Double = Num(ikw(1)(0)), stripLength As Double = Num(ikw(2)(0))
        Dim stripArea As Double = fieldWidth * stripLength
        Dim irn = Read("irn")
        Dim rainRate As Double = Num(irn(1)(1)), duration As Double = Num(irn(2)(0)) 'm/s, s
        ' The runoff hydrograph (time, m3/s) after its count line, integrated by trapezoids.
        Dim iro = Read("iro")
        Dim inflow As Double = 0
        For i As Integer = 3 To iro.Length - 1
            inflow += (Num(iro(i)(0)) - Num(iro(i - 1)(0))) * (Num(iro(i)(1)) + Num(iro(i - 1)(1))) / 2
        Next
        Dim isd = Read("isd")
        Dim sedimentConc As Double = Num(isd(0)(2)) 't/m3 of runoff
        Dim iso = Read("iso")
        Dim ks As Double = Num(iso(0)(0)) 'm/s

        Dim rain As Double = rainRate * duration * stripArea
        Dim infiltration As Double = Math.Min(inflow + rain, ks * duration * stripArea)
        Dim outflow As Double = inflow + rain - infiltration
        Dim sedimentIn As Double = sedimentConc * inflow * 1000 'kg
        Dim sedimentOut As Double = sedimentIn * If(inflow > 0, outflow / (inflow + rain), 0) * Math.Exp(-stripLength / 10)

        Dim inv = Function(v As Double) v.ToString("0.0000E+00", CultureInfo.InvariantCulture).PadLeft(14)
        Dim osp As New List(Of String) From {"VFSMOD (stand-in) summary", "", "       Summary of Buffer Performance Indicators:"}
        For i As Integer = 1 To 24
            osp.Add("")
        Next
        osp(2 + 13) = inv(inflow) & "  m3      runoff inflow"
        osp(2 + 16) = inv(inflow + rain - outflow) & "  m3      runoff taken in by the strip"
        osp(2 + 19) = inv(sedimentIn) & "  kg      sediment inflow"
        osp(2 + 23) = inv(sedimentIn - sedimentOut) & "  kg      sediment trapped"
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(LocalPath(files("osp")))))
        WriteLines(files("osp"), osp)
    End Sub
End Module
