' Stand-in for EPI Suite's batch run (epiwin1.exe), which cannot be had here. In its folder it
' reads epi_inp.txt (SMILES, Henry's law constant, water solubility in mg/L, vapour pressure in
' mm Hg, log Kow) and writes sumbrief.epi: the molecular weight counted from the SMILES, Henry's
' law constant estimated from vapour pressure and solubility, and the share a sewage treatment
' plant removes by sorption and stripping.
Imports System.Globalization

Module Program
    ReadOnly Masses As New Dictionary(Of String, Double) From {{"H", 1.008}, {"B", 10.81}, {"C", 12.011}, {"N", 14.007}, {"O", 15.999}, {"F", 18.998},
        {"P", 30.974}, {"S", 32.06}, {"Cl", 35.45}, {"Br", 79.904}, {"I", 126.904}}
    ReadOnly Valences As New Dictionary(Of String, Integer) From {{"B", 3}, {"C", 4}, {"N", 3}, {"O", 2}, {"P", 3}, {"S", 2}, {"F", 1}, {"Cl", 1}, {"Br", 1}, {"I", 1}}

    Sub Main()
        Dim inp() As String = IO.File.ReadAllLines(LocalPath("epi_inp.txt"))
        Dim value = Function(i As Integer) If(inp(i).Trim() = "(null)", Double.NaN, Num(inp(i)))
        Dim mw As Double = MolecularWeight(inp(1).Trim())
        Dim sol As Double = value(4), vp As Double = value(5), logKow As Double = value(15)
        Dim hlc As Double = If(Double.IsNaN(value(3)), vp / 760 * mw / sol, value(3))
        If Double.IsNaN(logKow) Then logKow = 3
        ' Sorbed to sludge (by Kow) and stripped to air (by Henry's law constant), in percent.
        Dim removal As Double = 100 * (1 - 1 / (1 + 10 ^ (logKow - 4) + hlc * 1000))
        Dim f = Function(v As Double) v.ToString("G4", CultureInfo.InvariantCulture)
        WriteLines("sumbrief.epi", {"SMILES : " & inp(1).Trim(), "MOL WT : " & f(mw), "HLC [VP/WS estimate](atm-m3/mol): " & f(hlc), "STP Total removal: " & f(removal)})
    End Sub

    ''' <summary>
    ''' The molecular weight of a SMILES of the organic subset: atoms, bracket atoms, bonds (=, #),
    ''' branches and ring closures; aromatic atoms (lower case) share one more bond; the rest of
    ''' each atom's usual valence is hydrogen.
    ''' </summary>
    Function MolecularWeight(smiles As String) As Double
        Dim atoms As New List(Of String), bonds As New List(Of Double), hydrogens As New List(Of Integer)
        Dim previous As Integer = -1, order As Double = 1
        Dim branches As New Stack(Of Integer), rings As New Dictionary(Of Char, Integer)
        Dim i As Integer = 0
        While i < smiles.Length
            Dim ch As Char = smiles(i)
            Dim symbol As String = Nothing, explicitH As Integer = -1, aromatic As Boolean = False
            If ch = "["c Then
                Dim close As Integer = smiles.IndexOf("]"c, i)
                Dim inside As String = smiles.Substring(i + 1, close - i - 1)
                aromatic = Char.IsLower(inside(0))
                symbol = If(inside.Length > 1 AndAlso Char.IsLower(inside(1)) AndAlso Masses.ContainsKey(Char.ToUpper(inside(0)) & inside(1)), Char.ToUpper(inside(0)) & inside(1), Char.ToUpper(inside(0)).ToString)
                Dim h As Integer = inside.IndexOf("H"c, 1)
                explicitH = If(h < 0, 0, If(h + 1 < inside.Length AndAlso Char.IsDigit(inside(h + 1)), CInt(inside(h + 1).ToString), 1))
                i = close
            ElseIf (ch = "C"c Or ch = "B"c) AndAlso i + 1 < smiles.Length AndAlso (smiles(i + 1) = "l"c Or smiles(i + 1) = "r"c) Then
                symbol = ch & smiles(i + 1)
                i += 1
            ElseIf Char.IsLetter(ch) Then
                aromatic = Char.IsLower(ch)
                symbol = Char.ToUpper(ch).ToString
            ElseIf ch = "="c Then
                order = 2
            ElseIf ch = "#"c Then
                order = 3
            ElseIf ch = "("c Then
                branches.Push(previous)
            ElseIf ch = ")"c Then
                previous = branches.Pop()
            ElseIf Char.IsDigit(ch) Then
                If rings.ContainsKey(ch) Then
                    bonds(previous) += order : bonds(rings(ch)) += order
                    rings.Remove(ch)
                Else
                    rings(ch) = previous
                End If
                order = 1
            End If
            If symbol IsNot Nothing Then
                atoms.Add(symbol)
                bonds.Add(If(aromatic, 1, 0))
                hydrogens.Add(explicitH)
                If previous >= 0 Then
                    bonds(previous) += order : bonds(atoms.Count - 1) += order
                End If
                previous = atoms.Count - 1
                order = 1
            End If
            i += 1
        End While
        Dim mw As Double = 0
        For a As Integer = 0 To atoms.Count - 1
            Dim h As Integer = If(hydrogens(a) >= 0, hydrogens(a), Math.Max(0, Valences(atoms(a)) - CInt(Math.Ceiling(bonds(a)))))
            mw += Masses(atoms(a)) + h * Masses("H")
        Next
        Return mw
    End Function
End Module
