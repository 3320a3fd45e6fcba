' Part of the model stand-ins in stubs/ (see each Program.vb): the file access they share.
Imports System.Globalization
Imports System.IO

Module ModelFiles
    ''' <summary>
    ''' A path as the Windows program reads it: backslashes become this system's separator, and
    ''' an existing file is found whatever the case of its name.
    ''' </summary>
    Function LocalPath(path As String) As String
        path = path.Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
        If File.Exists(path) Then Return path
        Dim folder As String = IO.Path.GetDirectoryName(IO.Path.GetFullPath(path))
        If Directory.Exists(folder) Then
            For Each f As String In Directory.GetFiles(folder)
                If String.Equals(IO.Path.GetFileName(f), IO.Path.GetFileName(path), StringComparison.OrdinalIgnoreCase) Then Return f
            Next
        End If
        Return path
    End Function

    ''' <summary>A number as the input files write it; an empty field is 0.</summary>
    Function Num(s As String) As Double
        s = s.Trim()
        If s = "" Then Return 0
        Return Double.Parse(s, NumberStyles.Float, CultureInfo.InvariantCulture)
    End Function

    Function Fields(line As String, Optional separator As Char = ","c) As String()
        Return line.Split(separator)
    End Function

    ''' <summary>First-order rate (1/day) of a half-life; 0 or the "missing" value 99995 is stable.</summary>
    Function Rate(halfLife As Double) As Double
        If halfLife <= 0 Or halfLife >= 99995 Then Return 0
        Return Math.Log(2) / halfLife
    End Function

    ''' <summary>A weather file: per day from 1961-01-01, precipitation (cm), pan evaporation (cm) and temperature (°C).</summary>
    Function ReadWeather(path As String) As List(Of Double())
        Dim days As New List(Of Double())
        For Each line As String In File.ReadAllLines(LocalPath(path))
            Dim f() As String = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If f.Length > 3 Then days.Add({Num(f(1)), Num(f(2)), Num(f(3))})
        Next
        Return days
    End Function

    ''' <summary>Writes lines with Windows line ends, as the models do.</summary>
    Sub WriteLines(path As String, lines As IEnumerable(Of String))
        Using w As New StreamWriter(LocalPath(path))
            w.NewLine = vbCrLf
            For Each line As String In lines
                w.WriteLine(line)
            Next
        End Using
    End Sub

    Function E(value As Double) As String
        Return value.ToString("0.0000E+000", CultureInfo.InvariantCulture)
    End Function
End Module
