' Runs an external filter-strip model once for each day with runoff, to estimate how much field
' runoff and sediment pass through a grassed buffer. It writes one CSV row per such day to the
' path given in the worker argument. VFSHYDrun reads soil properties from the database, daily
' rainfall from the weather file, and daily runoff, sediment and soil moisture from the runoff
' output file. It writes the fixed model inputs once, then rewrites the day-dependent input files
' before each run, so runs must happen one after another. Each run's summary is parsed into two
' percentages appended to that day's row, and progress is reported every 300 days.
Imports DAO
Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once all days are done. The CSV named by e.Argument is deleted first, then
    ''' recreated from scratch.
    ''' </summary>
    Private Function VFSHYDrun(worker As System.ComponentModel.BackgroundWorker, e As System.ComponentModel.DoWorkEventArgs) As Boolean

        Dim tfile As String = e.Argument.ToString
        System.IO.File.Delete(tfile)

        Dim Q, E1 As Double
        Dim FieldWidth, BufferWidth As Single
        Dim RainDur, Wsoil, Psi, Ksat, TSAND As Single
        Dim csoil As Single
        Dim TextureClass, NPART As Integer
        Dim i As Integer
        Dim irec As Integer
        Dim ponding As Single
        Dim BulkDensity, FieldCaps As Single
        Dim j As Integer

        ' Treats the field as a square: an AFIELD of 1 gives a side of 100. That side is used as
        ' the field width and for the strip area.
        FieldWidth = Math.Sqrt(AFIELD * 10000)
        ' Converts the entered width from feet to meters at 3.28 feet per meter, so 30 becomes
        ' about 9.146.
        BufferWidth = CSng(txtVFSWidth.Text) / 3.28
        Dim sw As IO.StreamWriter

        Dim sqldef As String
        sqldef = "select * from usepattern where UsePattern=" & UsePattern
        ' Only the first matching record's soil fields are read.
        Dim rs As Recordset = dbase.OpenRecordset(sqldef)

        ' Divides by 1000 and by 3600, so 36 becomes 0.00001, the value written to the soil file.
        Ksat = Ksat1 / 1000 / 3600
        Psi = rs("Suction").Value
        ponding = 0.4
        Wsoil = rs("SLP").Value   '土层厚度
        BulkDensity = rs("BD1").Value
        ' Gives porosity from bulk density against a particle density of 2.65, so a bulk density
        ' of 1.325 gives 0.5.
        csoil = 1 - BulkDensity / 2.65

        FieldCaps = rs("FC1").Value
        TSAND = rs("SAND1").Value
        TextureClass = rs("TextureClass").Value

        rs.Close()
        rs = Nothing

        ' The class's largest share of sand, silt or clay gives the particle class, silt where silt
        ' and clay tie. A class outside 1 to 12 only shows a message, and NPART stays 0 for the run.
        Select Case TextureClass
            Case 12
                NPART = 1
            Case 4, 5, 8, 9, 11
                NPART = 2
            Case 1, 2, 3, 6, 7, 10
                NPART = 5
            Case Else
                MsgBox("Unknown NPART!")
        End Select


        Dim sr As New System.IO.StreamReader(APPPath & "\PL6\" & PRZMMetFile)

        Dim TEMP(DAYS) As Single
        Dim datarange() As String, tstr As String
        i = 1
        ' Field index 1 of each weather line is stored from index 1, so array indices match day
        ' numbers. Later code divides it by 100 and multiplies it by an area to get a rain volume.
        While Not sr.EndOfStream
            tstr = sr.ReadLine
            datarange = tstr.Split(" ", 5, StringSplitOptions.RemoveEmptyEntries)
            TEMP(i) = CSng(datarange(1))
            i = i + 1
        End While
        sr.Close()

        'Create IKW:
        Dim sw1 As New System.IO.StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.ikw", False)
        sw1.WriteLine("title")
        sw1.WriteLine(FieldWidth)
        ' The line starts with the width in meters. The second value is Int(BufferWidth * 1.83),
        ' which is 16 for a 9.146 m strip; the remaining values are fixed.
        sw1.WriteLine(BufferWidth & " " & Int(BufferWidth * 1.83) & " 0.5 0.5 350 3 1 1")
        sw1.WriteLine("1")
        sw1.WriteLine(BufferWidth & " " & ponding & " " & Wsoil / 100)
        sw1.WriteLine("1")
        sw1.Close()

        'create iwq
        sw1 = New System.IO.StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.iwq", False)
        sw1.WriteLine("0")
        sw1.Close()

        sr = New System.IO.StreamReader(APPPath & "PL6\PRZM5.ZTS")
        Dim DataLine As String
        ' The whole file is split on line breaks, and day irec's data sits at index irec + 2,
        ' after two leading lines.
        DataLine = sr.ReadToEnd
        sr.Close()
        Dim PRZM5 As String() = Split(DataLine, vbNewLine)

        Dim RF_Q(DAYS), SEDYLD(DAYS), SM1(DAYS), FOCMOD(DAYS) As Double    'PRZM软件中的降雨径流、侵蚀量等

        ' Day 1's soil file reads SM1(irec - 1), so index 0 is seeded with field capacity.
        SM1(0) = FieldCaps   '1米土层土壤含水量:土壤田间持水量


        For irec = 1 To DAYS
            datarange = PRZM5(irec + 2).Split(" ", 11, StringSplitOptions.RemoveEmptyEntries)
            RF_Q(irec) = datarange(3)
            SEDYLD(irec) = datarange(4)
            SM1(irec) = datarange(9)
            FOCMOD(irec) = datarange(10)
        Next

        ' With DAYS = 3000, progress is reported at days 300, 600 and so on, as 10, 20 and so on
        ' percent, together with the elapsed time.
        Dim e_old = 300, e_new = e_old
        sw = New System.IO.StreamWriter(tfile, False)
        Try

        Dim outinfo As String
        outinfo = "day,Qin(m3),Ein(kg),dQ,dE"
        sw.WriteLine(outinfo)
        Dim sp As New Stopwatch
        sp.Start()

        For irec = 1 To DAYS
            If irec = e_new Then
                worker.ReportProgress(irec / DAYS * 100, sp.Elapsed)
                e_new = e_new + e_old
            End If
            ' A day with runoff of 0.00001 or less jumps to the Next at label 90 and writes no
            ' row. This also keeps the sediment concentration divisor above zero.
            If RF_Q(irec) * 10 <= 0.0001 Then GoTo 90

            'get information:

            Q = RF_Q(irec) * AFIELD * 100 + TEMP(irec) / 100 * FieldWidth * BufferWidth 'get total runoff
            E1 = SEDYLD(irec) * 1000
            outinfo = irec & "," & Q & "," & E1 & ","

            'if there is a rainfall record,use it;if not, assumed a rainfall duration:
            If TEMP(irec) = 0 Then
                RainDur = 12
            Else
                RainDur = Math.Round(TEMP(irec) * 10 / 2)
                If RainDur = 0 Then
                    RainDur = 1
                End If
                If RainDur > 24 Then
                    RainDur = 24
                End If
            End If

            '------Create IRN file------------:
            '给出某天的降雨起止时间，降雨强度
            sw1 = New System.IO.StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.irn", False)
            Dim dummy As String
            ' The intensity is the rain depth divided by 100 over the duration in seconds. The
            ' file gives the point count first, then a constant intensity from time 0 to the end.
            dummy = SysFun.FS((TEMP(irec) / 100) / (3600 * RainDur), 8, 2, 2, True)
            sw1.WriteLine("2 " & dummy)
            sw1.WriteLine("0 " & dummy)
            sw1.WriteLine(RainDur * 3600 & " " & dummy)
            sw1.Close()

            '--------------------------

            '------Create IRO file------------:
            sw1 = New System.IO.StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.iro", False)
            sw1.WriteLine(FieldWidth & " " & FieldWidth)
            Dim Runinten As Double
            ' The mean runoff rate is the runoff volume divided by the duration in seconds.
            Runinten = RF_Q(irec) / 100 / (3600 * RainDur) * AFIELD * 10000

            'write Q in vfsm.iro:

            Select Case 3
                Case 2
                    dummy = SysFun.FS(Runinten * 1, 10, 4, 2, True)
                    sw1.WriteLine("2 " & dummy)
                    sw1.WriteLine("0 " & dummy)
                    sw1.WriteLine(RainDur * 3600 & " " & dummy)   'check your rainfall duration
                Case 3
                    dummy = SysFun.FS(Runinten * 2, 10, 4, 2, True)
                    sw1.WriteLine("3 " & dummy)
                    sw1.WriteLine("0 0")
                    sw1.WriteLine(RainDur / 2 * 3600 & " " & dummy)
                    sw1.WriteLine(RainDur * 3600 & " 0")
            End Select
            sw1.Close()

            'write E1 in vfsm.isd:
            sw1 = New System.IO.StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.isd", False)
            ' The second value is 0.46 times the sand percentage, turned into a fraction.
            dummy = NPART & " " & (TSAND * 0.46) / 100

            ' Sediment per unit runoff is the day's sediment yield over the same runoff volume
            ' used in Q's first term.
            dummy = dummy & " " & SEDYLD(irec) / (RF_Q(irec) * AFIELD * 100) & " " & csoil
            sw1.WriteLine(dummy)

            sw1.Close()


            '------Create ISO file------------:
            sw1 = New System.IO.StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.iso", False)
            dummy = SysFun.FS(Ksat, 8, 2, 2, True) & " "
            dummy = dummy & (Psi / 1000) & " "                      '张力
            ' The previous day's soil moisture sets the initial water content.
            dummy = dummy & csoil & " " & SM1(irec - 1) & " 0 0.5"
            sw1.WriteLine(dummy)
            sw1.Close()

            '-----------------
            j = irec + 1
            While j <= DAYS
                If RF_Q(j) * 10 > 0.0001 Then Exit While
                j = j + 1
            End While
            '-------------Run VFSMOD-----------
            My.Computer.FileSystem.CurrentDirectory = APPPath & "VFSMOD\"
            Shell("vfsm.exe vfsm.prj", AppWinStyle.Hide, True)
            '--------------------------

            My.Computer.FileSystem.CurrentDirectory = APPPath
            sr = New System.IO.StreamReader(APPPath & "VFSMOD\outputs\vfsm.osp")
            Dim datastr As String
            Dim r() As String
            Dim rate1, Pin, Pse, Drate1 As Double
            While Not sr.EndOfStream
                datastr = sr.ReadLine
                ' The header is matched on its exact text, leading spaces included. If it never
                ' appears, the row holds only the day, Q and E1.
                If datastr = "       Summary of Buffer Performance Indicators:" Then
                    For i = 1 To 12
                        datastr = sr.ReadLine
                    Next
                    ' The 13th line after the header gives the inflow volume as its first number,
                    ' and strip rainfall is added to it as in Q.
                    datastr = sr.ReadLine
                    r = datastr.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)           'Qin=r(0)
                    Pin = CDbl(r(0))
                    Pin = Pin + TEMP(irec) / 100 * FieldWidth * BufferWidth
                    datastr = sr.ReadLine : datastr = sr.ReadLine : datastr = sr.ReadLine
                    r = datastr.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    If Pin = 0 Then
                        rate1 = 100
                    Else
                        ' Outflow is given as a percentage of inflow, and zero inflow is reported
                        ' as 100.
                        rate1 = CDbl(r(0)) / Pin * 100
                    End If

                    datastr = sr.ReadLine : datastr = sr.ReadLine : datastr = sr.ReadLine
                    r = datastr.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    Pse = CDbl(r(0))

                    datastr = sr.ReadLine : datastr = sr.ReadLine : datastr = sr.ReadLine : datastr = sr.ReadLine
                    r = datastr.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    If Pse = 0 Then
                        Drate1 = 100
                    Else
                        ' Sediment leaving is given as a percentage of sediment entering, and zero
                        ' entering is reported as 100.
                        Drate1 = CDbl(r(0)) / Pse * 100
                    End If
                    outinfo = outinfo & rate1 & "," & Drate1 & ","
                    sr.Close()
                    Exit While
                End If
            End While
            sr.Close()
            sw.WriteLine(outinfo)
90:     Next
        sp.Stop()
        Finally
            ' Closing here writes out the rows produced so far even if a step throws.
            sw.Close()
        End Try
        Return True
    End Function

End Class
