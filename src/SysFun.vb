' Shared helpers for a desktop program: fixed-width number formatting, file and folder dialogs,
' database reads, percentile and moving-average statistics, readers for fixed-width and
' comma-separated model output files, a weather-file rewriter, a channel-depth solver, and
' wrappers that run an external executable or query the PubChem service. The percentile, max/min
' and moving-average routines use 1-based arrays and ignore index 0, and STAT_percentile and
' STAT_median reorder the array they are given. ReadEXAMSResults and ReadVVWMResults load a whole
' results file, skip a fixed count of header lines and store values by day. The STAT routines then
' turn these daily series into annual maxima, trailing averages and 90th percentiles. The data
' viewer keeps one table and adapter in module fields, so PopulateData must run before
' SaveChangeFromDataViewer.
Imports System.IO
Module SysFun

    Public blnDialogNormalClose As Boolean '按習慣的關閉對話盒，包括direction=OK
    Public BINPath As String  'Preserve the last-used directory
    '★★★'特製的function of replace, instr, substring, right, left

    Public Function FindStringInStrings(strIn As String, strIns() As String) As Boolean
        Dim I As Integer
        FindStringInStrings = False
        ' Plain equality test, stopping at the first match; an empty array has upper bound -1, so
        ' the loop never runs and the result is False.
        For I = 0 To strIns.GetUpperBound(0)
            If strIn = strIns(I) Then
                FindStringInStrings = True
                Exit For
            End If
        Next I
    End Function

    '來自 http://stackoverflow.com/questions/139010/how-do-i-check-in-c-whether-a-program-is-already-running
    Public Function IsRunning(Optional ByVal InputName As String = Nothing) As Boolean
        Dim intM = 0 '0 or 1, if InputName=Nothing, 1 is to exclude the self
        If InputName = Nothing Then
            InputName = Process.GetCurrentProcess.ProcessName
            intM = 1
        End If
        Dim processes = Process.GetProcessesByName(InputName)
        ' With no name given, the program's own process is among those found, so the test needs at
        ' least one more copy: two running copies give Count 2 > 1 and True. With a name given,
        ' one matching process is enough.
        If processes.Count > intM Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function GetSoilProperty(SoilClass As Integer, strReturn As String) As Single
        'Sand, Silt, and Clay fractions from USDA soil textual triangle, 2015
        Dim dblSize0, dblSize As Single
        Dim dblSand, dblClay, dblFine As Single
        ' Each class from 1 to 12 sets a lower and an upper size bound and the sand and clay
        ' percentages. Any other class leaves all four at 0.
        Select Case SoilClass
            Case 1
                dblSize0 = 140
                dblSize = 200
                dblSand = 92
                dblClay = 3
            Case 2
                dblSize0 = 90
                dblSize = 180
                dblSand = 82
                dblClay = 6
            Case 3
                dblSize0 = 35
                dblSize = 160
                dblSand = 58
                dblClay = 10
            Case 4
                dblSize0 = 3
                dblSize = 50
                dblSand = 17
                dblClay = 13
            Case 5
                dblSize0 = 8
                dblSize = 30
                dblSand = 10
                dblClay = 5
            Case 6
                dblSize0 = 9
                dblSize = 60
                dblSand = 43
                dblClay = 18
            Case 7
                dblSize0 = 21
                dblSize = 160
                dblSand = 58
                dblClay = 27
            Case 8
                dblSize0 = 3
                dblSize = 46
                dblSand = 10
                dblClay = 34
            Case 9
                dblSize0 = 5
                dblSize = 30
                dblSand = 32
                dblClay = 34
            Case 10
                dblSize0 = 2
                dblSize = 130
                dblSand = 52
                dblClay = 42
            Case 11
                dblSize0 = 2
                dblSize = 45
                dblSand = 6
                dblClay = 47
            Case 12
                dblSize0 = 1
                dblSize = 45
                dblSand = 22
                dblClay = 58
        End Select
        ' The share left after sand and clay; class 1 gives 100 - 92 - 3 = 5.
        dblFine = 100 - dblSand - dblClay

        Dim dblPSDSize As Single
        ' Class 1 traced: SizeAverage (140 + 200) / 2 = 170, SizeMedian is the geometric mean
        ' sqrt(140 x 200) ≈ 167.3, and SizePond is exp(0.41 x 0.03 + 2.71 x 0.05 + 5.7 x 0.92) =
        ' exp(5.392) ≈ 219.6. An unrecognised strReturn returns 0.
        Select Case strReturn
            Case "SizeAverage" : dblPSDSize = (dblSize0 + dblSize) / 2
            Case "SizeMedian" : dblPSDSize = Math.Sqrt(dblSize0 * dblSize)
            Case "SizeUpper" : dblPSDSize = dblSize
            Case "SizeLower" : dblPSDSize = dblSize0
            Case "SizePond" : dblPSDSize = Math.Exp(0.41 * dblClay / 100 + 2.71 * dblFine / 100 + 5.7 * dblSand / 100)
        End Select
        GetSoilProperty = dblPSDSize
    End Function

    '2次f余
    Public Function MyOpenFileDialog(ByVal strFilter As String, strTitle As String, Optional ByVal strInitialDirectory As String = Nothing) As String
        ' The dialog result is not checked, so on Cancel the FileName comes back as it stands,
        ' which is the empty string for a new dialog; an empty result means nothing was chosen.
        Dim pOpen As New OpenFileDialog With {
            .Filter = strFilter, .Title = strTitle, .InitialDirectory = strInitialDirectory
        }
        pOpen.ShowDialog()
        Return pOpen.FileName
    End Function

    '2次f余
    Public Function MyOpenFolderBrowser(strDes As String, Optional ByVal blnNew As Boolean = False) As String
        ' As with the file dialogs, Cancel is not detected: the SelectedPath comes back as it
        ' stands, empty for a new dialog.
        Dim pOpen As New FolderBrowserDialog With {
            .Description = strDes, .ShowNewFolderButton = blnNew
        }
        pOpen.ShowDialog()
        Return pOpen.SelectedPath
    End Function

    '2次f余
    Public Function MySaveFileDialog(ByVal strFilter As String, strTitle As String, Optional ByVal strInitialDirectory As String = Nothing) As String
        ' Cancel is not detected; the FileName comes back as it stands, empty for a new dialog,
        ' and an existing path is returned without the file being written.
        Dim pSave As New SaveFileDialog With {
            .Filter = strFilter, .Title = strTitle, .InitialDirectory = strInitialDirectory
        }
        pSave.ShowDialog()
        Return pSave.FileName
    End Function

    Public Sub FillComboBoxFromDAO(ByVal pCbx As System.Windows.Forms.ComboBox, ByVal dbase As DAO.Database, ByVal TableName As String, ByVal FieldName As String, Optional ByVal strOrder As String = Nothing)
        ' Items are appended to whatever the box already holds, in query order, and the For Each
        ' converts each value to String.
        Dim pArray As ArrayList = MyGetMDBValues2(dbase, TableName, FieldName, strOrder)
        Dim str As String
        For Each str In pArray
            pCbx.Items.Add(str)
        Next
    End Sub

    ''' <summary>
    ''' Builds "select FieldName from TableName", adds strClause (any SQL tail, such as an ORDER BY)
    ''' after one space, then walks the recordset until EOF. It collects the FieldName column of
    ''' each row and closes the recordset before returning.
    ''' </summary>
    Public Function MyGetMDBValues2(ByVal dbase As DAO.Database, ByVal TableName As String, ByVal FieldName As String, Optional ByVal strClause As String = Nothing) As ArrayList
        MyGetMDBValues2 = New ArrayList
        Dim sql As String
        sql = "select " & FieldName & " from " & TableName
        sql = sql & " " & strClause
        Dim pRS As DAO.Recordset

        pRS = dbase.OpenRecordset(sql)
        Do Until pRS.EOF = True
            MyGetMDBValues2.Add(pRS.Fields(FieldName).Value)
            pRS.MoveNext()
        Loop
        pRS.Close()
    End Function

    '格式化, 靠右
    Public Function FFD(Value As Double, totLen As Integer, Optional DecLen As Integer = -1) As String
        'DecLen不指c定Default=-1, 以assembly中最大的Decimal文字盗Ｖ.
        Dim strV As String
        ' The plain text is padded with trailing spaces to totLen, so the digit count found below
        ' is never smaller than the room left in totLen.
        strV = Value.ToString '内m
        Do While strV.Length < totLen
            strV = strV & " "
        Loop
        ' InStrRev gives the 1-based position of the last point, or 0 when the text has none, as
        ' with whole numbers.
        Dim inttmp As Integer = InStrRev(strV, ".")
        If inttmp > 0 Then
            If DecLen >= 0 Then
                FFD = FF(Value, totLen, DecLen)
            Else
                Dim intJ, intJ2 As Integer
                intJ = totLen - inttmp
                intJ2 = strV.Length - inttmp
                ' The decimal count is the smaller of the room left after the point and the
                ' characters after it. For 3.14159 with totLen 6, the point is at 2, giving min(4,
                ' 5) = 4 and "3.1416". For 1.5 with totLen 6, "1.5   " gives min(4, 4) = 4, and FF
                ' trims this to "   1.5".
                DecLen = Math.Min(intJ, intJ2)
                FFD = FF(Value, totLen, DecLen)
            End If
        Else
            ' No decimal point: the value is padded as text to totLen by FDstr.
            FFD = FDstr(Value, totLen)
        End If
    End Function

    Public Function FF(Value As Double, totLen As Integer, DecLen As Integer, Optional ByVal RightAligned As Boolean = True, Optional ByVal flgRemoveRightZeros As Boolean = True) As String
        Dim FmtString As String
        ' When every position but one is a decimal digit, the leading 0 is left out so the result
        ' fits: totLen 3 and DecLen 2 give the format ".00", which turns 0.5 into ".50".
        If totLen = DecLen + 1 Then
            FmtString = "."
        Else
            FmtString = "0."
        End If
        Dim I As Integer
        For I = 1 To DecLen
            FmtString = FmtString & "0"
        Next I
        Dim Str As String
        Str = Value.ToString(FmtString)
        ' Trailing zeros are cut one at a time, and a bare point goes with them: "2.500" becomes
        ' "2.5", and "2.00" becomes "2." and then "2".
        If flgRemoveRightZeros Then
            ' 把S右掉的0去掉。
            If Str.IndexOf(".") > -1 Then
                ' Decimal Potion exists, trim off zero or decimal pt from right
                Do While Str(Str.Length - 1) = "0"
                    Str = Str.Substring(0, Str.Length - 1)
                    If Str(Str.Length - 1) = "." Then
                        Str = Str.Substring(0, Str.Length - 1)
                        Exit Do
                    End If
                Loop
            End If
        End If
        ' Padding is only on the left, and text longer than totLen is never cut.
        If RightAligned Then
            Do While Str.Length < totLen
                Str = " " & Str
            Loop
        End If
        Return Str
    End Function

    '格式化, 靠右 ('''''''''''考zVB內建Format之子串轉Q alignment, 底部有附程式) 
    '参照Visual Basic Expert求解, 若不f足者自行添加
    Public Function FDstr(Value As Object, totLen As Integer, Optional ByVal RightAligned As Boolean = True, Optional ByVal strFillChar As String = " ") As String
        FDstr = "" '找不出什N, 回 String.Empty
        ' DBNull gives an empty string, which the loop then fills entirely with strFillChar.
        If Value IsNot System.DBNull.Value Then FDstr = CStr(Value)
        ' Each pass adds the whole of strFillChar, so a fill string of several characters can
        ' carry the result past totLen.
        Do While FDstr.Length < totLen
            If RightAligned = True Then
                FDstr = strFillChar & FDstr
            Else
                FDstr = FDstr & strFillChar
            End If
        Loop
    End Function


    Public Function MyDeleteFile2(ByVal FilePathName As String) As Boolean
        '取代DeleteFile, 如File尚未建立立args能teuC
        '★★★★[注意]取代DeleteFile, 如File尚未建立立args能teuC
        Try
            ' File.Delete raises no error when the file does not exist, so a missing file still
            ' returns True. Other failures, such as a missing folder, a locked file or no
            ' permission, show the message and return False.
            File.Delete(FilePathName)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function FLuo_4dig(ByVal Value) As String
        '功能:在4盗Ｖ之下, 尽量担4盗Ｖ, 大於4盗Ｖ者科學MU
        Dim TotLen As Integer = 4
        Dim strValue As String = Value.ToString
        Dim dblValue As Double = CDbl(Value)
        If dblValue = 0 Then
            Return "0"
        ElseIf dblValue >= 0.01 And dblValue <= 9999 Then
            If strValue.Length <= TotLen Then
                Return strValue
            End If
            Dim d As Double = Math.Log10(dblValue)
            Dim Int As Integer = Math.Ceiling(d)
            If Int < 1 Then Int = 1
            ' The digits before the point, from the ceiling of log10 (at least 1), decide how many
            ' decimals remain. For 123.456 the ceiling is 3 and Round(…, 0) gives "123". For
            ' 0.0123 the ceiling is -1, raised to 1, and Round(…, 2) gives "0.01".
            strValue = Math.Round(dblValue, Math.Max(0, TotLen - Int - 1)).ToString
        Else
            ' One decimal in scientific form: 20000 becomes "2.0E4" and 0.005 becomes "5.0E-3".
            strValue = dblValue.ToString("0.0E0")
        End If
        Return strValue

    End Function

    Public Function FLuo(ByVal Value) As String
        '功能:在5盗Ｖ之下, 尽量担5盗Ｖ, 大於5盗Ｖ者科學MU
        Dim TotLen As Integer = 5
        Dim strValue As String = Value.ToString
        Dim dblValue As Double = CDbl(Value)
        If dblValue = 0 Then
            Return "0"
        ElseIf dblValue >= 0.01 And dblValue <= 99999 Then
            If strValue.Length <= TotLen Then
                Return strValue
            End If
            Dim d As Double = Math.Log10(dblValue)
            Dim Int As Integer = Math.Ceiling(d)
            If Int < 1 Then Int = 1
            ' For 1234.567 the ceiling of log10 is 4, so Round(…, 5 - 4 - 1 = 0) gives "1235".
            strValue = Math.Round(dblValue, Math.Max(0, TotLen - Int - 1)).ToString
        Else
            ' Two decimals in scientific form: 123456 becomes "1.23E5".
            strValue = dblValue.ToString("0.00E0")
        End If
        Return strValue

    End Function

    'format +intger
    Public Function FIS(Value As Object, totLen As Integer) As String
        Dim strValue As String = Value.ToString
        ' With totLen 5 the thresholds are 10^3 = 1000 and 10^-2 = 0.01. Within that range, the
        ' digits before the point never exceed totLen - 2, so the rounding below always keeps at
        ' least one decimal.
        If Value > 10 ^ (totLen - 2) Or Value < 10 ^ (3 - totLen) Then
            ' FS(5000, 7, 2, 1, True) gives "5.00E+3", and 0.005 gives "5.00E-3".
            FIS = FS(Value, totLen + 2, totLen - 3, 1, True)
        Else
            If strValue.Length <= totLen Then
                Return strValue
            End If
            Dim d As Double = Math.Log10(Value)
            Dim Int As Integer = Math.Ceiling(d)
            If Int < 1 Then Int = 1
            ' For 12.3456 with totLen 5 the ceiling of log10 is 2, so Round(…, 2) gives "12.35".
            Dim x As Double = Math.Round(Value, totLen - Int - 1)
            Return x.ToString
        End If
    End Function

    Public Function FS(Value As Double, totLen As Integer, DecLen As Integer, SciDecLen As Integer, ByVal blnSign As Boolean) As String
        Dim I As Integer
        Dim FmtString, FmtDec As String
        ' In a .NET custom format, "E+" always writes the exponent sign, while "E-" writes it only
        ' for negative exponents.
        If blnSign = True Then
            FmtString = "E+"
        Else
            FmtString = "E-"
        End If
        For I = 1 To SciDecLen
            FmtString = FmtString & "0"
        Next I
        ' Decimals are limited to the space left after the exponent part, one sign and the point.
        ' With totLen 7 and "E+0" this is min(DecLen, 7 - 3 - 2 = 2).
        DecLen = Math.Min(DecLen, totLen - FmtString.Length - 2)
        '-2 = 1 for the "-" symbol and 1 for "."
        FmtDec = "0."
        For I = 1 To DecLen
            FmtDec = FmtDec & "0"
        Next I
        Dim Str As String
        Str = Value.ToString(FmtDec & FmtString)

        Do While Str.Length < totLen
            Str = " " & Str
        Loop
        Return Str

    End Function

    Public Function STAT_Chronic(CONC() As Double, DAYS As Integer, p As Integer) As Double()
        'Input CONC() index as (1:DAYS)
        'Return and Output CONC as a time series with moving average at index (1:DAYS)
        Dim i, j, cnt As Integer
        Dim dblS As Double
        Dim CONC2(DAYS) As Double
        ' Trailing window of up to p days ending at day j; the first days use shorter windows.
        ' With p = 4, day 2 averages days 1 and 2, and day 10 averages days 7 to 10.
        For j = DAYS To 1 Step -1
            dblS = 0 : cnt = 0
            For i = Math.Max(1, j - p + 1) To j
                dblS += CONC(i)
                cnt += 1
            Next i
            ' Index 0 of the result is left at 0.
            CONC2(j) = dblS / cnt
        Next j
        Return CONC2
    End Function

    Public Function STAT_Chronic(CONC As Double(,,), nDeg As Integer, DAYS As Integer, p As Integer) As Double(,,)
        'Input CONC index as (0:nDeg, 1:DAYS, 0:1 for links)
        'Return and Output CONC as a time series with moving average at index as (0:nDeg, 1:DAYS, 0:1 for links) 
        Dim i, j, ideg, cnt As Integer
        Dim dblS1, dblS2 As Double

        For ideg = 0 To nDeg Step 1
            ' Days run backwards because results overwrite CONC in place. Each average reads only
            ' days up to j, which are still unmodified when day j is written.
            For j = DAYS To 1 Step -1
                dblS1 = 0 : dblS2 = 0 : cnt = 0
                For i = Math.Max(1, j - p + 1) To j
                    dblS1 += CONC(ideg, i, 0) : dblS2 += CONC(ideg, i, 1)
                    cnt += 1
                Next i
                CONC(ideg, j, 0) = dblS1 / cnt : CONC(ideg, j, 1) = dblS2 / cnt
            Next j
        Next ideg

        ' The caller's array itself is changed and returned, with both link columns averaged the
        ' same way.
        Return CONC
    End Function

    Public Function STAT_annualMax(y() As Double, Optional ByVal strMode As String = "max") As Double()
        'By default, y include all year, STAT_annualMax() consider one year for max and min
        Dim YEAR0, YEAR, I As Integer
        Dim y1(366) As Double
        ' Sized by FrmMain.YEARS with index 0 unused; y must hold the daily values of START_YEAR
        ' onward, one calendar year after another, starting at index 1.
        Dim yr(FrmMain.YEARS) As Double
        YEAR0 = FrmMain.START_YEAR
        Dim K1, K2, DAYS As Integer
        K1 = 1
        For I = 1 To FrmMain.YEARS
            y1(366) = 0
            YEAR = YEAR0 + I - 1
            ' 365 or 366 depending on leap years, so each year's slice starts right after the
            ' previous one.
            DAYS = DateDiff(DateInterval.Day, New Date(YEAR, 1, 1), New Date(YEAR, 12, 31)) + 1
            For K2 = 1 To DAYS
                y1(K2) = y(K1 + K2 - 1)
            Next
            ' Only entries 1 to DAYS of y1 are read, so values left from a longer previous year do
            ' not matter.
            yr(I) = STAT_maxminave(y1, strMode, DAYS)
            K1 = K1 + DAYS
        Next
        Return yr
    End Function
    'Determine 1-in-10 year from annual max
    Public Function STAT_1in10year(y() As Double, Optional ByVal strMode As String = "max") As Double
        Dim yr() As Double = STAT_annualMax(y, strMode)
        ' Exclusive 90th percentile of the annual maxima. For 30 years, r = 0.9 x 31 = 27.9,
        ' giving the 27th sorted value plus 0.9 of the gap to the 28th.
        Return STAT_percentile(yr, 0.9, "exc")
    End Function

    Public Function ReadEXAMSResults_STAT_USEPA(InputPathName As String,
                                            MTR As String, DAYS As Integer) As Double()
        'Calc. 1-day and 4-day average at 1-in-10 // (SW, GW)
        Dim D(5) As Double, dblS(,) As Double
        dblS = ReadEXAMSResults(InputPathName, MTR, DAYS) 'MTR是ZNm稱, DAYS是模擬呙, (0,)是ID, (3:4,)是SW,GW

        Dim a(366) As Double, b(366) As Double
        Dim am(30) As Double, bm(30) As Double
        Dim YEAR0, YEAR, I, K1, K2, DAYS2 As Integer
        ' Thirty consecutive calendar years from this fixed start year are taken, so the file must
        ' cover at least their total day count.
        YEAR0 = 1961
        K1 = 1
        For I = 1 To 30
            a(366) = 0 : b(366) = 0
            YEAR = YEAR0 + I - 1
            DAYS2 = DateDiff(DateInterval.Day, New Date(YEAR, 1, 1), New Date(YEAR, 12, 31)) + 1 '若出F366, Array a(366) b(366) 排查在31 Dec错误.
            For K2 = 1 To DAYS2
                ' Rows 3 and 4 of the parsed file are the two series; each is split into calendar
                ' years independently.
                a(K2) = dblS(3, K1 + K2 - 1)
                b(K2) = dblS(4, K1 + K2 - 1)
            Next K2
            am(I) = STAT_maxminave(a, "max", DAYS2)
            bm(I) = STAT_maxminave(b, "max", DAYS2)
            K1 = K1 + DAYS2
        Next
        ' The other entries of D stay 0. am and bm have index 0 unused and 30 years at indices 1
        ' to 30, which matches STAT_percentile's 1-based convention.
        D(3) = STAT_percentile(am, 0.9, "exc") * 1000.0! : D(4) = STAT_percentile(bm, 0.9, "exc") * 1000.0!

        Return D
    End Function

    Public Function ReadEXAMSResults(InputPathName As String, MTR As String, DAYS As Integer) As Double(,)
        Dim objReader As StreamReader
        Dim strline As String
        Dim strAry() As String
        Dim lineAry() As String
        Dim intTot, I, J, IDay As Integer
        Dim intAry(5) As Integer 'Save format information in ReadStringbyFormat
        objReader = New StreamReader(InputPathName)
        ' Failure is only reported in a message box, and reading continues.
        If objReader.EndOfStream = True Then MsgBox("EXAMS fails at ZONE=" & MTR)
        strline = objReader.ReadToEnd()
        Dim toSkip As Integer = 11 ' upper bound for S行
        objReader.Close()
        ' Splitting on CRLF leaves the text after the final line break as the last element, which
        ' the loop below does not read.
        strAry = Split(strline, vbCrLf)
        intTot = strAry.GetUpperBound(0)
        ' A file that is too short is only reported, not stopped; day numbers beyond DAYS would
        ' then fail when stored.
        If intTot - toSkip < DAYS Then MsgBox("EXAMS fails at ZONE=" & MTR)
        ' Six fixed-width columns of 12, 6, 10, 10, 10 and 10 characters, so every data line must
        ' be at least 58 characters long.
        intAry(0) = 12 : intAry(1) = 6 : For J = 2 To 5 : intAry(J) = 10 : Next '5個不{浠 EXAMS format.
        Dim sVal = New Double(5, DAYS) {}
        'EXAMS結果由第11行 (C 0) 印出. 由0開始guDays.
        For I = toSkip To intTot - 1
            ' Leading blanks are kept (blnCompress False); CInt and CDbl accept the padded text.
            lineAry = ReadStringbyFormat(strAry(I), intAry, False, False) '''前面的0]有正正常常, True=> 去掉
            ' The first column is the day number and may start at 0; it must lie within 0..DAYS.
            IDay = CInt(lineAry(0))
            For J = 3 To 4
                ' Only columns 3 and 4 are stored, in rows 3 and 4 of the result; the other rows
                ' stay 0. The layout is (column, day).
                sVal(J, IDay) = CDbl(lineAry(J))
            Next
        Next
        Return sVal
    End Function

    Public Function ReadEXAMSResults_STAT(InputPathName As String,
                    MTR As String, DAYS As Integer,
                    LAGD As Integer, LAGP As Integer, PERCENTILE As Double) As Double()
        'Calc. 1-day and 4-day average at 1-in-10 // (SW, GW)
        Dim D(5) As Double, sVal(,) As Double
        sVal = ReadEXAMSResults(InputPathName, MTR, DAYS) 'MTR是ZNm稱, DAYS是模擬呙, (0,)是ID, (3:4,)是SW,GW

        Dim aDay(DAYS) As Double
        Dim I, J, IDay As Integer
        Dim y1, y2 As Double
        ' Day IDay holds the mean of days IDay - LAGD + 1 to IDay. Days before LAGD stay 0 and are
        ' still part of the percentile below.
        For IDay = LAGD To DAYS
            aDay(IDay) = 0
            For I = 1 To LAGD
                aDay(IDay) += sVal(3, IDay - I + 1)
            Next
            aDay(IDay) /= LAGD
        Next
        y1 = STAT_percentile(aDay, PERCENTILE, "exc")
        ' Needed because STAT_percentile sorts aDay in place; without clearing, the sorted values
        ' from the first pass would remain in the days below LAGP.
        Array.Clear(aDay, 0, aDay.Length)
        '''''''''''''''''''''''''''Include Lag 4-day
        For IDay = LAGP To DAYS
            aDay(IDay) = 0
            For I = 1 To LAGP
                aDay(IDay) += sVal(4, IDay - I + 1)
            Next
            aDay(IDay) /= LAGP
        Next
        y2 = STAT_percentile(aDay, PERCENTILE, "exc")
        D(3) = y1 * 1000.0! : D(4) = y2 * 1000.0!
        Return D
    End Function

    Public Function STAT_median(y() As Double) As Double
        'Determines the median of an array
        ' Tags: Statistics, Median, Middle Term
        Array.Sort(y)
        Dim m As Integer
        Dim x As Integer
        '   Calculate position of middle number
        x = y.Length
        ' Unlike the percentile routines, this one is 0-based and uses every element, and the
        ' caller's array is left sorted. For {3, 1, 2, 4}, the sorted array has m = 2, so the
        ' result is (y(2) + y(1)) / 2 = (3 + 2) / 2 = 2.5. For {5, 1, 3} the result is y(1) = 3.
        m = x \ 2

        '   Test for even number of values
        If ((x Mod 2)) = 0 Then
            ' If even find average of two middle numbers
            STAT_median = (y(m) + y(m - 1)) / 2
        Else
            ' If odd return the middle number
            STAT_median = y(m)
        End If
    End Function

    Public Function STAT_percentile(y() As Double, ByVal p As Double, ByVal strOpt As String) As Double
        'Determine the percentile, identical to function of Prctile in Matlab
        'Recode based on Matlab functionality
        Dim r, n As Double
        Dim m, km, I As Integer, tmp As Double
        Dim iNd() As Integer
        ' The values are taken from indices 1..m; index 0 is ignored.
        m = y.GetUpperBound(0)
        ' Sortindex reorders y itself, so after this call y(1..m) is in ascending order and the
        ' caller's array stays sorted.
        iNd = Sortindex(y) '會ysort
        ' For m = 30 and p = 0.9: "matlab" gives r = 27.5, "inc" gives 0.9 x 29 + 1 = 27.1, and
        ' "exc" gives 0.9 x 31 = 27.9. With an unknown mode r stays 0, so the smallest value is
        ' returned.
        Select Case strOpt
            Case "matlab"
                r = p * m + 0.5 '@韦EXCEL and Matlab
            Case "inc"
                r = p * (m - 1) + 1 'Same EXCEL function
            Case "exc"
                r = p * (m + 1) 'not support p >= m/(m+1)
            Case Else
                MsgBox("Unknown mode for percentile calculation!")
        End Select
        km = CInt(Math.Floor(r))
        n = r - km
        ' A rank below 1 is clamped to the smallest value and a rank of m or more to the largest;
        ' otherwise the result is interpolated linearly between neighbouring ranks.
        If km = 0 Then
            tmp = y(1)
        ElseIf km >= m Then
            tmp = y(m)
        Else
            tmp = ((y(km + 1) - y(km)) * n) + y(km)
        End If
        STAT_percentile = tmp
    End Function

    Public Function Sortindex(y() As Double) As Integer()
        'Return index(i) for the sorted array y(), using bubble method
        Dim m, I, J, K As Integer
        Dim tmp As Double, tmp2 As Integer
        m = y.GetUpperBound(0)
        Dim iNd(m) As Integer
        ' Index 0 is neither sorted nor given an index.
        For I = 1 To m
            iNd(I) = I
        Next I
        For I = 1 To m - 1
            For J = I + 1 To m
                If y(J) < y(I) Then
                    tmp = y(I) : y(I) = y(J) : y(J) = tmp
                    tmp2 = iNd(I) : iNd(I) = iNd(J) : iNd(J) = tmp2
                End If
            Next J
        Next I
        ' iNd(k) is the original position of the value now at position k.
        Sortindex = iNd

    End Function

    Public Function ReadStringbyFormat(strLine As String, intFieldSizes As Integer(), Optional ByVal blnCompress As Boolean = True, Optional ByVal blnRemoveSpecialChar As Boolean = True) As String()
        Dim I, K, strIndex As Integer
        strIndex = 0
        ' One output string per width, cut from consecutive positions: widths {12, 6} take
        ' characters 0-11 and 12-17. strLine must be at least as long as the sum of the widths.
        K = intFieldSizes.GetUpperBound(0) + 1
        Dim strValue(K - 1) As String
        Dim iPos As Integer '[B假}
        '★★★★★★★★★遁]是利用length固定格式MxSU料格式
        For I = 0 To K - 1
            Dim strtmp As String
            iPos = intFieldSizes(I)
            strtmp = strLine.Substring(strIndex, iPos) '以遁格式先均牙出W
            strIndex = strIndex + iPos '恢EW_始c
            If blnCompress Then
                'blank is deleted if blnCompress is true
                Do While strtmp.Substring(0, 1) = " "
                    strtmp = strtmp.Substring(1, strtmp.Length - 1)
                    If strtmp = "" Then Exit Do
                Loop
            End If
            If blnRemoveSpecialChar Then
                'remove every "/" in the field
                Dim iPos2 As Integer
                ' Removes the last "/" again and again until none is left, so "3/4/" becomes "34".
                iPos2 = InStrRev(strtmp, "/")
                Do While iPos2 > 0
                    strtmp = strtmp.Substring(0, iPos2 - 1) & strtmp.Substring(iPos2, strtmp.Length - iPos2)
                    iPos2 = InStrRev(strtmp, "/")
                Loop
            End If
            strValue(I) = strtmp
        Next
        Return strValue
    End Function

    '灸p最大值, 最小值, average, 
    Public Function STAT_maxminave(y() As Double, ByVal strMM As String, ByVal n As Integer) As Double
        Dim y_Max, y_Min, y_Ave As Double
        Dim I As Integer
        ' Reads y(1..n) only, with n at least 1; the average is the sum divided by n.
        y_Max = y(1)
        y_Min = y(1)
        y_Ave = y(1)
        For I = 2 To n
            If y(I) > y_Max Then y_Max = y(I)
            If y(I) < y_Min Then y_Min = y(I)
            y_Ave = y_Ave + y(I)
        Next
        y_Ave = y_Ave / n
        Select Case strMM
            Case "min" : STAT_maxminave = y_Min
            Case "max" : STAT_maxminave = y_Max
            Case "ave" : STAT_maxminave = y_Ave
            ' An unknown mode shows the message and returns 0.
            Case Else : MsgBox("The statistics of " & strMM & " is not defined for the function of maxmin.")
        End Select
        Return STAT_maxminave
    End Function

    Public Function ReadVVWMResults(InputPathName As String, MTR As String, DAYS As Integer) As Double(,)
        Dim objReader As StreamReader
        Dim strline, lineAry() As String
        Dim intTot, I, K As Integer
        objReader = New StreamReader(InputPathName)
        If objReader.EndOfStream = True Then MsgBox("VVWM fails at ZONE=" & MTR)
        strline = objReader.ReadToEnd()
        Dim toSkip As Integer = 5 ' upper bound for S行
        objReader.Close()
        ' As in ReadEXAMSResults, the final element after the last CRLF is not read, and the first
        ' 5 lines are headers.
        lineAry = Split(strline, vbCrLf)
        intTot = lineAry.GetUpperBound(0)
        If intTot - toSkip < DAYS Then MsgBox("VVWM fails at ZONE=" & MTR)
        Dim intAry(3) As Integer 'Save format information in ReadStringbyFormat
        For I = 0 To 3 : intAry(I) = 15 : Next
        Dim tmAry() As String
        ' The layout is (day, column), the reverse of ReadEXAMSResults, and row 0 is unused. The
        ' file may hold at most DAYS data rows.
        Dim sVal(DAYS, 1) As Double
        K = 0
        'begin at the first row after header
        For I = toSkip To intTot - 1
            tmAry = Split(lineAry(I), ",")
            ' Rows are numbered by their position in the file from 1; any day field in the line is
            ' not used.
            K = K + 1
            If FrmMain.ChkBLM.Checked Then
                ' Column 0 comes from the fourth comma field when FrmMain.ChkBLM is checked and
                ' from the second field otherwise; column 1 always comes from the third field. All
                ' values are multiplied by 1,000,000.
                sVal(K, 0) = CDbl(tmAry(3)) * 1000000 'zjrm, SW,(i).
            Else
                sVal(K, 0) = CDbl(tmAry(1)) * 1000000 'zjrm, SW,(i).
            End If
            sVal(K, 1) = CDbl(tmAry(2)) * 1000000
        Next
        Return sVal
    End Function

    Public Function BK_ReadVVWMResults_STAT_USEPA(InputPathName As String,
                        MTR As String, KOC As Single, foc As Single) As Double()
        Dim objReader As StreamReader
        Dim strline, lineAry() As String
        Dim sVal(2) As Double
        Dim I As Integer
        objReader = New StreamReader(InputPathName)
        If objReader.EndOfStream = True Then MsgBox("VVWM fails at ZONE=" & MTR)
        strline = Nothing
        'For SW
        For I = 1 To 6
            strline = objReader.ReadLine()
        Next
        lineAry = strline.Split(New String() {" "}, System.StringSplitOptions.RemoveEmptyEntries)
        sVal(1) = CDbl(lineAry(lineAry.Length - 2))
        'For Sediment
        For I = 7 To 14
            strline = objReader.ReadLine()
        Next
        lineAry = strline.Split(New String() {" "}, System.StringSplitOptions.RemoveEmptyEntries)
        sVal(2) = CDbl(lineAry(lineAry.Length - 2))
        ' The second value is multiplied by KOC x foc; sVal(0) stays 0.
        sVal(2) *= (KOC * foc)

        objReader.Close()
        Return sVal
    End Function

    '避免重}添加item到arraylist.
    Public Sub AddUniqueArraylist(ByRef pArraylist As ArrayList, ByVal pItem As String)
        Dim blnFound As Boolean = False
        ' Linear search with plain string equality, so adding n items costs on the order of n²
        ' comparisons.
        For Each x As String In pArraylist
            If x = pItem Then
                blnFound = True
                Exit For
            End If
        Next
        If blnFound = False Then pArraylist.Add(pItem)
    End Sub

    '適用於所有水系物a
    Public Sub Metadj_RunoffRestriction(InputPath As String, InputName As String, AppData(,) As Single, RRdays As Integer)
        'Adjust MET file for runoff restriction.  RAIN is reset to 0.00
        Dim objReader As New StreamReader(InputPath & InputName)
        Dim strFile, strline As String
        strFile = objReader.ReadToEnd()
        objReader.Close()

        Dim strLine2() As String = Split(strFile, vbCrLf)
        Dim I, III, J, IMo, IDy, OUT_MoAp As Integer
        ' III = application, J = Met File line, IMo = month of met file, IDy = day of met file
        OUT_MoAp = AppData.GetUpperBound(0)
        ' AppData rows 1 to the upper bound carry the day in column 1 and the month in column
        ' 2. Row 0 is not read.
        For I = 0 To strLine2.GetUpperBound(0) - 1
            ' Characters 1-2 hold the month and 3-4 the day, so every line must start with that
            ' fixed layout.
            IMo = CInt(strLine2(I).Substring(1, 2))
            IDy = CInt(strLine2(I).Substring(3, 2))
            ' MET file is sorted by date, find the applications with the same month and day.
            For III = 1 To OUT_MoAp
                ' Only day and month are compared, so an application date matches the same date in
                ' every year of the file.
                If AppData(III, 1) = IDy And AppData(III, 2) = IMo Then
                    '列出所⑿枰薅鬟的行
                    For J = I To I + RRdays
                        If J >= strLine2.GetUpperBound(0) Then Exit For
                        strline = strLine2(J)
                        ' Replaces characters 7-16 with a 10-character " 0.00" field while keeping
                        ' the first 7 characters and characters 17-105, so every line must be at
                        ' least 106 characters long.
                        strLine2(J) = strline.Substring(0, 7) & "      0.00" & strline.Substring(17, 89)
                    Next
                    ' Jumps past the lines just blanked.
                    I = I + RRdays
                    Exit For
                End If
            Next III
        Next I
        'Write the RR Met file
        strline = Join(strLine2, vbCrLf)
        ' The result goes to a new file, the input name plus "RR", in the same folder; the input
        ' file is left as it was.
        InputName = InputName & "RR"
        Dim objSWrite As New StreamWriter(InputPath & InputName)
        objSWrite.Write(strline)
        objSWrite.Close()
    End Sub

    Public Function NR_Manning(q As Single, ch_n As Single, ch_s As Single, ch_w As Single, chside As Single)
        Dim refW1, refW2, r, x2, d2, p2, y2, Der2 As Single
        Dim Depth As Single
        ' Zero flow gives zero depth directly.
        If q = 0 Then
            Depth = 0.0!
            Return Depth
        Else
            ' This closed-form first guess is returned as it stands when the bottom width ch_w is
            ' 0.
            Depth = q * ch_n * 1.59 * (1 + chside ^ 2) ^ (1 / 3) / chside ^ (5 / 3) / ch_s ^ 0.5
            Depth = Depth ^ (3 / 8)  ' Initial height of water channel
        End If

        If ch_w = 0 Then
            Return Depth
        End If
        ' Starting at -1 guarantees that the first loop test fails and at least one step runs.
        refW1 = -1.0! ' Depth estimate of the last trial
        Dim iCnt As Integer = 0
        ' Wetted perimeter per unit depth on both side slopes
        refW2 = 2.0# * Math.Sqrt(1 + chside ^ 2)
        ' Newton iteration on F(D) = A R^(2/3) - q n / sqrt(S), whose root is the depth at which
        ' Manning's equation carries flow q. It stops when a step changes the depth by at most
        ' 0.001, or after 1000 steps.
        Do Until Math.Abs(refW1 - Depth) <= 0.001 Or iCnt >= 1000
            refW1 = Depth
            ' Flow area A = W x D + chside x D ^ 2
            y2 = ch_w * Depth + chside * Depth ^ 2
            ' Wetted perimeter P = W + D x 2 (1 + chside ^ 2) ^ 0.5
            x2 = ch_w + Depth * refW2
            ' Hydraulic radius R = A / P
            r = y2 / x2
            ' Top width b = W + 2D x chside
            d2 = ch_w + 2 * Depth * chside
            ' F(D)
            p2 = y2 * r ^ (2 / 3) - q * ch_n / Math.Sqrt(ch_s)
            ' F'(D)
            Der2 = 5 / 3 * d2 * r ^ (2 / 3) - 2 / 3 * r ^ (5 / 3) * refW2
            ' New guess for channel depth D = D - F(D) / F'(D)
            Depth = refW1 - p2 / Der2
            iCnt = iCnt + 1
        Loop
        ' -1 is the signal for no convergence. The function has no declared return type, so the
        ' Single is returned as an Object.
        If iCnt >= 1000 Then Depth = -1
        Return Depth
    End Function

    'BLM Ecoregion-specific Fraction of Area-treated as found in PRZM manual ...\SDVVWM_data10\Metfiles
    Public Function BLMFAV(ByVal PRZMMetFile As String, DAYS As Integer) As Single()
        Dim C0, C1, C2 As Single
        ' Characters 2-6 of the file name without its extension, read as a number, choose the
        ' three coefficients. An unknown number shows a message and returns Nothing.
        Select Case CInt(Path.GetFileNameWithoutExtension(PRZMMetFile).Substring(1, 5))
            Case 23234, 23273
                C0 = 0.0074 : C1 = 0.0299 : C2 = 44.4
            Case 23155, 23232, 93193
                C0 = 0.0056 : C1 = 0.0201 : C2 = 39.49
            Case Else
                MsgBox("Unknown ecoregion!")
                Return Nothing
        End Select
        Dim y(DAYS) As Single
        Dim objReader As StreamReader = New StreamReader(PRZMMetFile)
        Dim i As Integer = 1
        Try
        Do Until objReader.EndOfStream = True
            Dim strline As String = objReader.ReadLine
            ' The fourth space-separated token of each line becomes y(1), y(2) and so on. The file
            ' may have at most DAYS lines, and any days without a line stay 0.
            Dim lineArray() As String = strline.Split(" ", 5, System.StringSplitOptions.RemoveEmptyEntries)
            y(i) = CSng(lineArray(3))
            i += 1
        Loop
        Finally
            objReader.Close()
        End Try
        Dim iC, iB As Integer
        Dim ave As Single
        ' Runs backwards because y is overwritten in place; the 30-day trailing mean for day i
        ' reads only days up to i, which are still unmodified. Day 10 averages days 1 to 10, and
        ' day 40 averages days 11 to 40.
        For i = DAYS To 1 Step -1
            iB = i - 30 + 1 '30-day window
            If iB < 1 Then iB = 1
            ave = 0
            For iC = iB To i
                ave += y(iC)
            Next
            ave /= (i - iB + 1)
            ' Each day is replaced by a quadratic in its trailing mean, using the coefficients
            ' chosen above.
            y(i) = (C0 * ave ^ 2 + C1 * ave + C2)
        Next
        Return y
    End Function

    Public Function RunEPI(strSMILES As String, Optional strHENRY As String = Nothing, Optional strSOL As String = "(null)", Optional strVP As String = "(null)", Optional strKow As String = Nothing)
        ' Omitted values are written as "(null)", the same text the other optional values default
        ' to.
        If strHENRY = Nothing Then strHENRY = "(null)"
        If strKow = Nothing Then strKow = "(null)"
        Dim strFile As String = Path.Combine(FrmMain.strPathEPI, "epi_inp.txt")
        ' Writes a fixed 17-line input file; only the SMILES, Henry, solubility, vapour-pressure
        ' and Kow lines vary.
        Dim streamWriter As StreamWriter = New StreamWriter(strFile) 'output样本   
        streamWriter.WriteLine("CALCULATE")
        streamWriter.WriteLine(strSMILES)
        streamWriter.WriteLine("(null)")
        streamWriter.WriteLine(strHENRY)
        streamWriter.WriteLine(strSOL)
        streamWriter.WriteLine(strVP)
        streamWriter.WriteLine("(null)")
        streamWriter.WriteLine("(null)")
        streamWriter.WriteLine("0")
        streamWriter.WriteLine("1")
        streamWriter.WriteLine("1")
        streamWriter.WriteLine("5")
        streamWriter.WriteLine("0.5")
        streamWriter.WriteLine("1")
        streamWriter.WriteLine("0.05")
        streamWriter.WriteLine(strKow)
        streamWriter.WriteLine("0")
        streamWriter.Close()

        Dim strOutput As String = Path.Combine(FrmMain.strPathEPI, "sumbrief.epi")
        ' Removing the old summary first keeps a stale result from being read if the run produces
        ' none.
        If File.Exists(strOutput) Then File.Delete(strOutput)
        Dim strPath = My.Computer.FileSystem.CurrentDirectory & "\"
        ' The executable is started by bare name, so the working folder is switched to its folder
        ' during the run and then restored. Shell with Wait True blocks until it exits.
        My.Computer.FileSystem.CurrentDirectory = FrmMain.strPathEPI
        Shell("epiwin1.exe", AppWinStyle.Hide, True)
        My.Computer.FileSystem.CurrentDirectory = strPath

        Dim sngResult(2) As Single
        ' -1 marks a value that was not found; when the summary file is missing, all three stay
        ' -1.
        sngResult(0) = -1 : sngResult(1) = -1 : sngResult(2) = -1
        Dim HENRY_BOND, HENRY_HLC, HENRY_VPWS As Single
        If Not File.Exists(strOutput) Then
            MsgBox("Modeling fails. Check the input parameters and try again.")
            Return sngResult
        End If

        'Read the summary output
        Dim objReader As StreamReader = New StreamReader(strOutput)
        Dim strline As String
        strline = objReader.ReadToEnd()
        objReader.Close()
        Dim strline2() As String = Split(strline, vbCrLf)
        For Each strline2in As String In strline2 'line to line
            strline = strline2in
            ' Each value is the text after the first colon of the line that starts with its label;
            ' lines not recognised are ignored.
            If strline.StartsWith("MOL WT") Then
                sngResult(0) = CSng(strline.Split(":", 2, System.StringSplitOptions.RemoveEmptyEntries)(1))
            ElseIf strline.StartsWith("Henry LC (bond)(atm-m3/mole)") Then
                HENRY_BOND = CSng(strline.Split(":", 2, System.StringSplitOptions.RemoveEmptyEntries)(1))
            ElseIf strline.StartsWith("HLC (database)(atm-m3/mole)") Then
                HENRY_HLC = CSng(strline.Split(":", 2, System.StringSplitOptions.RemoveEmptyEntries)(1))
            ElseIf strline.StartsWith("HLC [VP/WS estimate](atm-m3/mol)") Then
                HENRY_VPWS = CSng(strline.Split(":", 2, System.StringSplitOptions.RemoveEmptyEntries)(1))
            ElseIf strline.StartsWith("STP Total removal") Then
                sngResult(2) = CSng(strline.Split(":", 2, System.StringSplitOptions.RemoveEmptyEntries)(1))
            End If
        Next
        ' The database Henry value is preferred, then the VP/WS estimate, then the bond estimate.
        ' A label that does not appear leaves its value at 0, so the bond value may come back as
        ' 0.
        If HENRY_HLC > 0.0! Then
            sngResult(1) = HENRY_HLC
        ElseIf HENRY_VPWS > 0.0! Then
            sngResult(1) = HENRY_VPWS
        Else
            sngResult(1) = HENRY_BOND
        End If
        Return sngResult
    End Function
    '★★★'特製的function of replace, instr, substring, right, left

    Public Function FD(Value As Object, totLen As Integer, Optional ByVal RightAligned As Boolean = True, Optional ByVal strFillChar As String = " ") As String
        Dim Str As String = "" '找不出什N, 回 String.Empty
        ' DBNull becomes "", which is then filled entirely with strFillChar; other values are
        ' padded like FDstr, and longer text is not cut.
        If Not Value Is DBNull.Value Then Str = CStr(Value)     ' CDbl() excel中有雾畲σ超^，VB^error
        Dim inttmp As Integer = InStrRev(Str, ".")
        Do While Str.Length < totLen
            If RightAligned = True Then
                Str = strFillChar & Str
            Else
                Str = Str & strFillChar
            End If
        Loop
        Return Str
    End Function

    'Get SMILES with input chemical information (Chem)
    Public Function GetSMILES(CHEMNAME As String) As String
        'GET PROPERTY from here https://pubchem.ncbi.nlm.nih.gov/compound/91403
        'Output to TXT

        Dim url As String = "https://pubchem.ncbi.nlm.nih.gov/rest/pug/compound/name/"
        ' The PubChem REST path asks for the canonical SMILES of the compound name as plain text.
        url = url & CHEMNAME & "/property/CanonicalSMILES/TXT"

        System.Net.ServicePointManager.Expect100Continue = True
        ' ServicePointManager settings are process-wide, so they also apply to every later web
        ' request the program makes.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

        Dim client As New Net.WebClient
        Dim strSMILES As String = Nothing
        Try
            strSMILES = client.DownloadString(url)
            ' Any response containing "404" is treated as not found, and any exception leaves
            ' strSMILES as Nothing.
            If strSMILES.Contains("404") Then
                strSMILES = Nothing
            End If
        Catch ex As Exception

        End Try

        If strSMILES = Nothing Then
            Return Nothing
        Else
            ' When several records match the name, only the first line of the reply is returned.
            Dim toRemove = Split(strSMILES, vbLf)
            strSMILES = toRemove(0)
            Return strSMILES
        End If
    End Function

    ''' <summary>The folder and name of the file being written or opened (the report, the manual).</summary>
    Public InputPath As String
    ''' <summary>
    ''' Metadj_RunoffRestriction has parameters with these same names, which hide these fields, so
    ''' it does not change them.
    ''' </summary>
    Public InputName As String

    ' The data viewer: the table that PopulateData shows in a grid, and how it is written back.
    Private ViewerTable As DataTable
    ''' <summary>
    ''' Set by PopulateData and used by SaveChangeFromDataViewer. Each PopulateData call replaces
    ''' both, so edits from an earlier grid can no longer be saved.
    ''' </summary>
    Private ViewerAdapter As Mono.Data.Sqlite.SqliteDataAdapter

    ''' <summary>
    ''' Shows the rows of strSQL (the whole table when Nothing) of the data file in the grid, where
    ''' they can be edited; strType is the kind of data file ("MDB"), strClause follows the SQL.
    ''' </summary>
    Public Sub PopulateData(dgv As DataGridView, DatabasePathName As String, TableName As String, strType As String, strSQL As String, strClause As String)
        If strSQL Is Nothing Then strSQL = "select * from " & TableName
        ' strClause is appended after one space, and backslashes in the path become forward
        ' slashes in the connection string.
        ViewerAdapter = New Mono.Data.Sqlite.SqliteDataAdapter(strSQL & " " & strClause, "data source = " & DatabasePathName.Replace("\", "/"))
        ' Attaching the builder gives the adapter the insert, update and delete commands that
        ' Update needs later. The builder derives them from the select, which works only for a
        ' single-table query with a primary key.
        Dim builder As New Mono.Data.Sqlite.SqliteCommandBuilder(ViewerAdapter)
        ViewerTable = New DataTable(TableName)
        ViewerAdapter.Fill(ViewerTable)
        ' The table is bound directly, so grid edits change ViewerTable's rows and mark them as
        ' changed.
        dgv.DataSource = ViewerTable
    End Sub

    ''' <summary>Writes the edits made in the data viewer back to the data file; False when there were none.</summary>
    Public Function SaveChangeFromDataViewer() As Boolean
        ' False before any PopulateData call, or when the grid holds no pending edits.
        If ViewerTable Is Nothing OrElse ViewerTable.GetChanges() Is Nothing Then Return False
        ' Update sends each changed row through the builder's commands and, by default, accepts
        ' the changes, so a second call right afterwards returns False.
        ViewerAdapter.Update(ViewerTable)
        Return True
    End Function

    ''' <summary>The daily water column and pore water concentrations (µg/L) of a VVWM daily file.</summary>
    Public Function ReadVVWMDaily(InputPathName As String, iZone As Integer, DAYS As Integer) As Double(,)
        ' The zone number is used only as the text in failure messages. The result has
        ' ReadVVWMResults' (day, column) layout, and its column choice depends on FrmMain.ChkBLM.
        Return ReadVVWMResults(InputPathName, CStr(iZone), DAYS)
    End Function
End Module
