' Handles the main form's save, drift-preset, receiving-water editor and VFS actions, all working
' on the shared DAO database dbase and the PRZM daily results file PRZM5.ZTS under APPPath.
' VFS_Main builds a cached .vfsmod output name from the use pattern and strip width, starts
' bgwVFSMOD only when that file is absent, and waits for it before VFSPSTrun reads the file.
' BK_VFSMODrun_NEW1 drives the external vfsm.exe one runoff day at a time by rewriting its input
' files and parsing vfsm.owq. Both BK_VFSMODrun_NEW1 and VFSPSTrun carry leftover strip mass from
' one runoff day to the next, overwrite owqlog.csv, and rewrite PRZM5.ZTS in place. Both expect
' day d of the simulation on ZTS line d+2 (zero-based).
Imports DAO
Imports System.IO

Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form

#Region "Globle Variables"

#End Region

#Region "Database menu for save changes"
    'save changes
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only a successful save reopens the database. A failed save leaves the current connection
        ' and chemical untouched.
        Dim bRet As Boolean
        bRet = SaveChangeFromDataViewer()
        If bRet = True Then
            'close database and re-connect database incase of changes
            dbase.Close()
            ' A fresh DBEngine reopens the same DatabasePathName, so later recordsets see the
            ' committed edits.
            Dim daoEngine As New DBEngine
            dbase = daoEngine.OpenDatabase(DatabasePathName)
            ' The chemical name lives in the second cell of the first scenario row. Only a change
            ' there triggers re-initialisation through PREM_Ini.
            If CHEMNAME_P <> dgvScenario.Rows(0).Cells(1).Value Then
                CHEMNAME_P = CStr(dgvScenario.Rows(0).Cells(1).Value)
                PREM_Ini(True, False, False)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Maps a method index to preset application-efficiency and drift strings. Indices 0 to 3 lock
    ''' both boxes. Index 4 clears them and lets the user type values. Any index above 4 also
    ''' enables the boxes but leaves their text unchanged.
    ''' </summary>
    Private Sub DriftUpdate(ByVal i As Integer)
        Select Case i
            Case 0 'Air Blast (dirft 2.5 reduce 95% drift)
                txtAPPEFF.Text = "0.95"
                txtDRIFT.Text = "0.05"
            Case 1  'Low boom (dirft 25 reduce 99% drift)
                txtAPPEFF.Text = "0.99"
                txtDRIFT.Text = "0.01"
            Case 2  'High boom (dirft 10 reduce 99% drift)
                txtAPPEFF.Text = "0.99"
                txtDRIFT.Text = "0.03"
            Case 3  'CAES
                txtAPPEFF.Text = "1.00"
                txtDRIFT.Text = "0.00"
            Case 4  'user defined
                txtAPPEFF.Text = Nothing
                txtDRIFT.Text = Nothing
        End Select

        'enable user input for user defined case
        If i < 4 Then
            txtAPPEFF.Enabled = False
            txtDRIFT.Enabled = False
        Else
            txtAPPEFF.Enabled = True
            txtDRIFT.Enabled = True
        End If
    End Sub

#Region "Quick access to Receiving Water Scenario Editor"
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditReceivingWater.Click
        dialog_normalclose = -1
        ' Passes the open database, the selected scenario name and the combo box itself. If no
        ' scenario is selected, SelectedItem is Nothing and the ToString call throws.
        frmReceivingWater.LoadScenario(dbase, cbxReceivingWaterScenario.SelectedItem.ToString, cbxReceivingWaterScenario)
    End Sub
#End Region

#Region "VFSMOD run functions"
    Private Sub VFS_Main()
        Dim blnRun As Boolean = True
        ' The output name joins the use-pattern file name and the width text, e.g.
        ' "corn_30.vfsmod". Each pattern/width pair is therefore simulated once and reused
        ' afterwards.
        Dim VFS_Path As String = APPPath & "\VFSMOD\outputs\" & IO.Path.GetFileNameWithoutExtension(strUsePattern)
        VFS_Path = VFS_Path & "_" & txtVFSWidth.Text & ".vfsmod"
        'if the file already there  
        If IO.File.Exists(VFS_Path) = True Then blnRun = False

        If blnRun = True Then
            If bgwVFSMOD.IsBusy Then
                MsgBox("VFSMOD is running. Please wait or terminate it manually.")
            Else
                bgwVFSMOD.WorkerReportsProgress = True
                pgbVFSMOD.Visible = True
                pgbVFSMOD.Minimum = 0
                pgbVFSMOD.Maximum = 100
                pgbVFSMOD.Value = 0
                lblETC.Visible = True
                lblETC.Text = "ETC="

                ' The output path is passed as the worker's argument.
                bgwVFSMOD.RunWorkerAsync(VFS_Path)
            End If
            ' Pumps UI messages until the worker ends, so VFSPSTrun never reads the output while
            ' it is still being produced. This wait also applies when the worker was already busy
            ' and only the message box was shown.
            While bgwVFSMOD.IsBusy
                Application.DoEvents()
            End While
        End If
        VFSPSTrun(VFS_Path, APPPath & "PL6\PRZM5.ZTS")

        'hide progress bar when ending VFS modelling
        pgbVFSMOD.Visible = False
        lblETC.Visible = False
    End Sub

    ''' <summary>
    ''' Runs VFSMOD for each PRZM runoff day. It writes the day's inputs, executes vfsm.exe, and
    ''' combines the reported dissolved and sediment reductions with a strip mass balance. Mass left
    ''' in the strip (DegPm1) is carried to the next runoff day. The function logs each day to
    ''' owqlog.csv and rewrites the ZTS runoff and erosion columns. It returns False for use
    ''' patterns 30 and 40, for runs with degradates, or when an input box is cancelled.
    ''' </summary>
    Private Function BK_VFSMODrun_NEW1(ByVal worker As System.ComponentModel.BackgroundWorker, _
                                       ByVal e As System.ComponentModel.DoWorkEventArgs) As Boolean
        Dim VFSMOD_VOLUME As Single 'vfsmod=m3, przm=ha-m
        Dim Width, fct As Single
        Dim i, l, ParticleSoilClass As Integer
        Dim myRecordset As Recordset
        Dim sa1() As String
        Dim propstring(), stringvalue As String
        Dim ppt(), prcp() As Single
        Dim Q_unit(), Rain_Det(), ET(), Sed_yld_i(), Runoff(), EPFAC() As Double
        Dim spaincnt, ClimateDay, lineSegment As Integer
        Dim MetFile As StreamReader
        Dim objReader As StreamWriter
        Dim line As String
        Dim Inf As Double

        If UsePattern = 30 Or UsePattern = 40 Then
            MsgBox("VFS simulation for aquatic/rice uses is not developed yet.")
            Return False
        ElseIf nDeg > 0 Then
            MsgBox("VFS simulation for pesticide degradates is not developed yet.")
            Return False
        End If

        ' The field area is scaled by 10000 and its square root is used as the strip length in
        ' every volume product below. For example, AFIELD 10 gives about 316.2.
        VFSMOD_VOLUME = CSng(Math.Sqrt(AFIELD * 10000))
        Width = CSng(txtVFSWidth.Text) / 3.28

        'spatial variables and parameters
        myRecordset = dbase.OpenRecordset("select * from usepattern where UsePattern=" & UsePattern)
        Dim ks, SAT, FC, BD, SLP, Bx As Single
        ks = Ksat1 / 1000 / 3600 'conver from mm/hr to m/s
        SAT = CSng(myRecordset.Fields("Suction").Value)
        Bx = 0.4
        SLP = CSng(myRecordset.Fields("SLP").Value) 'old way of provide slope percentage
        BD = CSng(myRecordset.Fields("BD1").Value)
        ' With BD 1.4 this gives 1 - 1.4/2.65 ≈ 0.472. The value is written to both .isd and .iso.
        Dim PORO As Single = 1 - BD / 2.65
        ' Scales the same strip volume used by D by BD*1000. In the mass balance it multiplies the
        ' sorbed concentration Pc_con.
        Dim vfs_area As Single = CSng(0.02 * VFSMOD_VOLUME * Width * BD * 1000)
        FC = CSng(myRecordset.Fields("FC1").Value)
        Dim TextureClass As Integer = CInt(myRecordset.Fields("TextureClass").Value)
        myRecordset.Close()
        myRecordset = Nothing
        ' The class's largest share of sand, silt or clay gives the particle class, silt where silt
        ' and clay tie. A class outside 1 to 12 only shows a message; ParticleSoilClass then stays 0
        ' and is still written to the .isd input.
        Select Case TextureClass
            Case 12
                ParticleSoilClass = 1
            Case 4, 5, 8, 9, 11
                ParticleSoilClass = 2
            Case 1, 2, 3, 6, 7, 10
                ParticleSoilClass = 5
            Case Else
                MsgBox("Unknown NPART!")
        End Select

        ' Arrays run from 0 to DAYS, but the weather loop fills from index 1. A weather file with
        ' more than DAYS lines overflows them.
        ReDim ppt(DAYS), prcp(DAYS)

        MetFile = New IO.StreamReader(APPPath & "\PL6\" & PRZMMetFile)
        spaincnt = 1
        Do Until MetFile.EndOfStream
            line = MetFile.ReadLine
            ' Splitting into at most five pieces keeps only what is needed. Field 1 goes to ppt
            ' and field 3 to prcp.
            sa1 = line.Split(" ", 5, StringSplitOptions.RemoveEmptyEntries)
            ppt(spaincnt) = CSng(sa1(1))
            prcp(spaincnt) = CSng(sa1(3))
            spaincnt += 1
        Loop
        MetFile.Close()

        objReader = New StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.ikw", False)
        objReader.WriteLine("title")
        objReader.WriteLine(VFSMOD_VOLUME)
        ' For a width of 9.146, the second value is Int(16.74) = 16.
        objReader.WriteLine(CStr(Width) & " " & CStr(Int(Width * 1.83)) & " 0.5 0.5 350 3 1 1") 'pSpacei ReportCount ID NAN NLC
        objReader.WriteLine(CStr(1)) '1 cm layer
        ' SLP is a percentage, so 2 becomes 0.02.
        objReader.WriteLine(CStr(Width) & " " & CStr(Bx) & " " & CStr(SLP / 100)) 'per-meter on a per-cen
        objReader.WriteLine("1")
        objReader.Close()

        MetFile = New StreamReader(APPPath & "PL6\PRZM5.ZTS")
        stringvalue = MetFile.ReadToEnd
        MetFile.Close()
        'separate the whole PRZM string into lines, each line is one day results
        propstring = Split(stringvalue, vbCrLf)
        ReDim Q_unit(DAYS), Rain_Det(DAYS), ET(DAYS), Sed_yld_i(DAYS), Runoff(DAYS), EPFAC(DAYS)
        ' ET(0) = FC gives day 1 a prior moisture value for the infiltration and .iso inputs,
        ' which read ET(ClimateDay - 1).
        ET(0) = FC
        For ClimateDay = 1 To DAYS
            sa1 = propstring(ClimateDay + 3 - 1).Split(" ", 11, StringSplitOptions.RemoveEmptyEntries)
            Q_unit(ClimateDay) = CDbl(sa1(3))

            Rain_Det(ClimateDay) = CDbl(sa1(4)) 'detach
            Sed_yld_i(ClimateDay) = CDbl(sa1(5))
            Runoff(ClimateDay) = CDbl(sa1(6))
            ET(ClimateDay) = CDbl(sa1(9))
            EPFAC(ClimateDay) = CDbl(sa1(10))
        Next

        Dim lineNo1, lineNo2 As Integer
        ' Progress is reported every 300 days. With DAYS 10950, the first report is at day 300
        ' with CInt(2.74) = 3 percent, together with the elapsed time.
        lineNo1 = 300
        lineNo2 = lineNo1
        Dim Pin, Pin_dry, Pin_wet, Qin As Double
        Dim sw_names As StreamWriter
        Dim sw_given As StreamWriter

        Dim stopWatch As New Stopwatch
        stopWatch.Start()
        sw_names = New System.IO.StreamWriter(APPPath & "\VFSMOD\outputs\owqlog.csv", False)
        line = "day,Pin(mg),Qin(m3),Ein(kg),Fph,dQ,dE,dP(VFSMOD),dP(LuoNEW),Pm0"
        sw_names.WriteLine(line)

        Dim Pm0, DegPm1 As Double
        Dim f_out_dis, f_out_sedt As Double
        Dim D As Double = FC * 0.02 * VFSMOD_VOLUME * Width
        Dim Koc_con As Double = KOC * OC1 / 100 / 1000  'kg OC/L water

        Dim Eout_enrich, fppt As Double
        ' Cancel or an empty answer ends the run.
        Dim strAnswer As String = InputBox("The fraction of effluent sediment (Eout) contributed by resuspension (0~1)", _
        "VFS modeling option", "0")
        ' InputBox returns an empty string on Cancel, so the open log is closed before returning.
        ' Non-numeric text makes CDbl throw.
        If strAnswer = "" Then sw_names.Close() : Return False
        Eout_enrich = CDbl(strAnswer)
        strAnswer = InputBox("The maximum fraction of runoff (Qin) as through flow (0~1)", _
        "VFS modeling option", "0.3")
        If strAnswer = "" Then sw_names.Close() : Return False
        fppt = CDbl(strAnswer)

        For ClimateDay = 1 To DAYS
            If ClimateDay = lineNo2 Then
                worker.ReportProgress(CInt(ClimateDay / DAYS * 100), stopWatch.Elapsed)
                lineNo2 = lineNo2 + lineNo1
            End If

            'No runoff for PRZM
            If Q_unit(ClimateDay) * 10 <= 0.0001 Then Continue For

            ' Pin adds the field's Q_unit volume (AFIELD*100) to the day's ppt over the strip's
            ' plan area (length times Width, after dividing by 100).
            Pin = Q_unit(ClimateDay) * AFIELD * 100 + ppt(ClimateDay) / 100 * VFSMOD_VOLUME * Width
            Pin_dry = Sed_yld_i(ClimateDay) * AFIELD * 10 ^ 11
            Qin = Rain_Det(ClimateDay) * 1000
            Pin_wet = Runoff(ClimateDay) * AFIELD * 10 ^ 11

            line = CStr(ClimateDay) & ","
            line = line & CStr(Pin_dry + Pin_wet) & "," & CStr(Pin) & "," & CStr(Qin) & ","
            ' Double division does not throw, so a zero Pin_wet writes Infinity or NaN into the
            ' log.
            line = line & CStr(Pin_dry / Pin_wet) & ","
            ' Infiltration capacity uses the previous day's ET, capped at FC, over the same strip
            ' volume as D.
            Inf = Math.Min(ET(ClimateDay - 1), FC) * 0.02 * VFSMOD_VOLUME * Width

            If ppt(ClimateDay) = 0 Then
                ' Storm duration in hours. With no rain it defaults to 12. Otherwise it is half of
                ' ppt*10, rounded to even. For example, ppt 3.7 gives Round(18.5) = 18, ppt 0.04
                ' rounds to 0 and is raised to 1, and ppt 6 gives 30, capped at 24.
                fct = 12
            Else
                fct = CSng(Math.Round((ppt(ClimateDay) * 10) / 2))
                If fct = 0 Then fct = 1
                If fct > 24 Then fct = 24
            End If

            objReader = New StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.irn", False)

            Dim exc_rate As Single = ppt(ClimateDay) / 100 / (3600 * fct)
            stringvalue = FS(exc_rate, 8, 2, 2, True)
            ' A constant-rate hyetograph with two points, at 0 and at fct hours in seconds.
            objReader.WriteLine("2 " & stringvalue)
            objReader.WriteLine("0 " & stringvalue)
            objReader.WriteLine(CStr(fct * 3600) & " " & stringvalue)
            objReader.Close()

            objReader = New StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.iro", False)
            objReader.WriteLine(VFSMOD_VOLUME & " " & VFSMOD_VOLUME)
            ' Spreads the day's runoff volume evenly over fct hours as a per-second rate for the
            ' field.
            Pm0 = Q_unit(ClimateDay) / 100 / (3600 * fct) * AFIELD * 10000 '#after 7/15/2016
            '#001###################################################
            Select Case 3
                Case 2
                    stringvalue = FS(Pm0 * 1, 10, 4, 2, True)
                    objReader.WriteLine("2 " & stringvalue)
                    objReader.WriteLine("0 " & stringvalue)
                    objReader.WriteLine(CStr(fct * 3600) & " " & stringvalue)
                ' A triangular hydrograph: zero at start, 2*Pm0 at fct/2 hours, and zero at fct
                ' hours. Doubling the peak keeps the same volume as the constant rate Pm0 over fct
                ' hours.
                Case 3
                    stringvalue = FS(Pm0 * 2, 10, 4, 2, True)
                    objReader.WriteLine("3 " & stringvalue)
                    objReader.WriteLine("0 0")
                    objReader.WriteLine(CStr(fct / 2 * 3600) & " " & stringvalue)
                    objReader.WriteLine(CStr(fct * 3600) & " 0")
            End Select '#001###################################################
            objReader.Close()

            'enrichment ratio of soil particle
            objReader = New StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.isd", False)
            stringvalue = CStr(ParticleSoilClass) & " " & CStr(SAND1 * 0.46 / 100)
            ' The third value divides Rain_Det by the day's field runoff volume. The skip test
            ' above keeps that denominator above zero.
            stringvalue = stringvalue & " " & CStr(Rain_Det(ClimateDay) / (Q_unit(ClimateDay) * AFIELD * 100)) & " " & CStr(PORO) 'FIT = PORO
            objReader.WriteLine(stringvalue)
            objReader.Close()

            'soil properties including ks(m/s), porosity, initial satruated depth (m), decay rate (1/day) 
            objReader = New StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.iso", False)
            stringvalue = FS(ks, 8, 2, 2, True) & " "
            stringvalue = stringvalue & CStr(SAT / 1000) & " "
            ' The previous day's ET is written as the initial moisture for the strip soil.
            stringvalue = stringvalue & CStr(PORO) & " " & CStr(ET(ClimateDay - 1)) & " 0 0.5"
            objReader.WriteLine(stringvalue)
            objReader.Close()

            ' Finds the next runoff day. If there is none, the loop ends with i = DAYS + 1, which
            ' the checks below rely on.
            For i = ClimateDay + 1 To DAYS
                If Q_unit(i) * 10 <= 0.0001 Then Continue For
                Exit For
            Next

            objReader = New StreamWriter(APPPath & "\VFSMOD\inputs\vfsm.iwq", False)
            objReader.WriteLine("1")
            objReader.WriteLine("0 " & CStr(KOC * OC1 / 100))
            objReader.WriteLine(CLAY1)
            ' With a later runoff day, the file lists the gap, AERO, FC, the day's incoming mass,
            ' and the prcp and ET values from today up to the day before that runoff. For example,
            ' runoff on days 10 and 14 gives a gap of 4 and four values per list, for days 10 to
            ' 13. Without a later runoff day, only "0" is written.
            If i <= DAYS Then
                objReader.WriteLine("1")
                stringvalue = CStr(i - ClimateDay) & " "
                stringvalue = stringvalue & CStr(AERO) & " " & CStr(FC) & " "
                stringvalue = stringvalue & FS(Pin_dry + Pin_wet, 8, 2, 2, True) & " 2"
                objReader.WriteLine(stringvalue)
                stringvalue = Nothing
                For l = ClimateDay To i - 1   'ClimateDay to next runoff day
                    stringvalue = stringvalue & CStr(prcp(l)) & " "
                Next
                objReader.WriteLine(stringvalue)
                stringvalue = Nothing
                For l = ClimateDay To i - 1   'ClimateDay to next runoff day
                    stringvalue = stringvalue & CStr(ET(l)) & " "
                Next
                objReader.WriteLine(stringvalue)

            Else
                objReader.WriteLine("0")

            End If
            objReader.Close()

            'run VFSMOD from its own folder
            My.Computer.FileSystem.CurrentDirectory = APPPath & "VFSMOD\"

            Shell("vfsm.exe " & "vfsm.prj", AppWinStyle.Hide, True)

            My.Computer.FileSystem.CurrentDirectory = APPPath

            ' After the " Outputs for Water Quality" header, the fifth line gives the dissolved
            ' percentage, the sixth the sediment percentage, and the ninth a third value that is
            ' only logged. If the header is missing, f_out_dis and f_out_sedt keep the previous
            ' runoff day's values.
            Dim reader As StreamReader = New IO.StreamReader(APPPath & "VFSMOD\outputs\vfsm.owq")
            While Not reader.EndOfStream
                stringvalue = reader.ReadLine
                If stringvalue = " Outputs for Water Quality" Then
                    stringvalue = reader.ReadLine
                    stringvalue = reader.ReadLine
                    stringvalue = reader.ReadLine
                    stringvalue = reader.ReadLine
                    stringvalue = reader.ReadLine
                    sa1 = stringvalue.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    line = line & sa1(0) & ","
                    f_out_dis = CDbl(sa1(0)) / 100
                    stringvalue = reader.ReadLine
                    sa1 = stringvalue.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    If sa1(0) = "-Infinity" Then MsgBox("-Infinity")
                    line = line & sa1(0) & ","
                    f_out_sedt = CDbl(sa1(0)) / 100
                    stringvalue = reader.ReadLine
                    stringvalue = reader.ReadLine
                    stringvalue = reader.ReadLine
                    sa1 = stringvalue.Split(" ", 2, StringSplitOptions.RemoveEmptyEntries)
                    line = line & sa1(0) & ","
                    reader.Close()
                    Exit While
                End If
            End While
            reader.Close()

            'Apply option based on USEPA practice
            Dim Qsurf, Pm1_Qsurf_sed As Double
            ' Example: Pin 500 with a 40 percent dissolved reduction leaves Qsurf 300. With AFIELD
            ' 10, Q_unit becomes 0.3.
            Qsurf = Pin * (1 - f_out_dis)
            Q_unit(ClimateDay) = Qsurf / AFIELD / 100
            Rain_Det(ClimateDay) *= (1 - f_out_sedt)
            ' Through flow is the fppt share of Pin, never more than the surface flow. With fppt
            ' 0.3 and Pin 500, it is 150.
            Pm1_Qsurf_sed = Math.Min(fppt * Pin, Qsurf)

            Dim Ce_out_sedt_post, Ce_out_dis, Ce_out_res As Double
            Ce_out_res = Pin_dry / Pin
            Ce_out_sedt_post = Pin_wet / Qin

            'updating Ce_0: 20160827
            Dim Ce_0 As Double
            Ce_0 = Eout_enrich * (1 - f_out_sedt) * Qin
            ' Dissolved concentration in the strip: trapped dissolved and sediment mass,
            ' resuspended mass, and the carried-over DegPm1, divided by the retained water plus
            ' the sorption capacity of the soil and the resuspended sediment.
            Ce_out_dis = (Pin_dry * f_out_dis + Pin_wet * f_out_sedt +
                Ce_0 * Ce_out_sedt_post + DegPm1) /
                     (Inf + Pin * f_out_dis + Pm1_Qsurf_sed + (vfs_area + Ce_0) * Koc_con)

            'PC_sediment= KOC*OC: upated on 20160922
            Dim Pc_con As Double
            Pc_con = Koc_con * Ce_out_dis
            ' Above solubility, the concentration is pinned at SOL*1000 and the remaining mass
            ' goes to the sorbed phase. This keeps the same balance as the unpinned formula.
            If Ce_out_dis > SOL * 1000 Then
                Ce_out_dis = SOL * 1000
                Pc_con = (Pin_dry * f_out_dis + Pin_wet * f_out_sedt + Ce_0 * Ce_out_sedt_post + DegPm1 - _
                         Ce_out_dis * (Inf + Pin * f_out_dis + Pm1_Qsurf_sed)) / (vfs_area + Ce_0)
            End If
            ' Mass held in the strip after this event, carried to the next runoff day.
            DegPm1 = D * Ce_out_dis + vfs_area * Pc_con

            'Second level of updating for outward fluxes
            Dim Pout_post, Pout_sedt_post As Double
            Pout_post = (Qsurf - Pm1_Qsurf_sed) * Ce_out_res + Pm1_Qsurf_sed * Ce_out_dis
            ' Converted back to the ZTS per-field unit by dividing by AFIELD*10^11, the inverse of
            ' the Pin_dry scaling.
            Sed_yld_i(ClimateDay) = Pout_post / AFIELD / 10 ^ 11
            Pout_sedt_post = (1 - f_out_sedt) * Qin * Ce_out_sedt_post + Ce_0 * (Pc_con - Ce_out_sedt_post)
            Runoff(ClimateDay) = Pout_sedt_post / AFIELD / 10 ^ 11

            Dim dP0_REG As Double
            If Pin_dry + Pin_wet = 0 Then
                line = line & "NA,"
            Else
                ' Fractional reduction, capped at 1 but not floored, so it can be negative. For
                ' example, 1000 in and 400 out logs 60.
                dP0_REG = 1 - (Pout_post + Pout_sedt_post) / (Pin_dry + Pin_wet)
                If dP0_REG > 1 Then dP0_REG = 1
                line = line & CStr(dP0_REG * 100) & ","
            End If

            ' On the last runoff day, i is DAYS + 1, so decay runs to one day past the end.
            lineSegment = i - ClimateDay

            ' Exponential decay over the gap. After AERO days, DegPm1 is about halved.
            DegPm1 = DegPm1 * System.Math.Exp(-0.693 / AERO * lineSegment)

            line = line & CStr(DegPm1) & ","
            sw_names.WriteLine(line)

            ' Rebuilds the day's ZTS line from its original text. Columns 3 to 6 take the updated
            ' values, 7 and 8 are zero, and 9 and 10 are emptied. Join with Nothing concatenates
            ' the pieces with no separator.
            sa1 = propstring(ClimateDay + 3 - 1).Split(" ", 11, StringSplitOptions.RemoveEmptyEntries)
            sa1(0) = SysFun.FD(sa1(0), 2, True, " ")
            sa1(1) = SysFun.FD(sa1(1), 3, True, " ")
            'modify the month column to include the case no of runoff concentration Pond concentration & porewater concentration
            sa1(2) = SysFun.FD(sa1(2), 3, True, " ") & "      "

            sa1(3) = FS(Q_unit(ClimateDay), 14, 4, 3, True)
            sa1(4) = FS(Rain_Det(ClimateDay), 14, 4, 3, True)
            sa1(5) = FS(Sed_yld_i(ClimateDay), 14, 4, 3, True)
            sa1(6) = FS(Runoff(ClimateDay), 14, 4, 3, True)

            sa1(7) = FS(0, 14, 4, 3, True)
            sa1(8) = FS(0, 14, 4, 3, True)

            sa1(9) = Nothing
            sa1(10) = Nothing
            propstring(ClimateDay + 3 - 1) = Join(sa1, Nothing)
        Next
        sw_names.Close()
        stopWatch.Stop()

        'write PRZM simulation results into PRZM file
        stringvalue = Join(propstring, vbCrLf)
        ' Only runoff-day lines have changed. The whole file is replaced in place.
        sw_given = New StreamWriter(APPPath & "PL6\PRZM5.ZTS", False)
        sw_given.Write(stringvalue)
        sw_given.Close()
        sw_given = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Post-processes a VFSMOD summary CSV against the ZTS file. For each listed runoff day, it
    ''' applies the strip mass balance with carried-over mass, computes a regression-based reduction
    ''' selected in cbxRegression and a mass-balance reduction, logs both to owqlog.csv, and
    ''' rewrites that day's ZTS runoff and erosion columns. Records must be in ascending day order,
    ''' because each gap is measured to the next record.
    ''' </summary>
    Private Sub VFSPSTrun(ByVal strVFSMODoutfile As String,
                         ByVal strZTSfile As String)
        Dim VFSMOD_VOLUME As Single
        Dim FC, OC1, BD, CLAY As Single
        Dim i As Integer
        Dim myRecordset As Recordset
        Dim sa1() As String
        Dim propstring(), stringvalue As String
        Dim Sed_yld_i(), Runoff(), ET() As Double
        Dim lineSegmentNo, lineSegmentNo_next As Integer
        Dim MetFile As StreamReader
        Dim line As String
        Dim Qin, Ein, Pin_dry, Pin_wet, f_out_dis, f_out_sedt As Double
        Dim Inf, Inf_LN, Qsurf, Qout_thr, Eout_res, Ce_in_dis, Ce_in_sedt As Double
        Dim Ce_out_dis, Pc_con, DegPm1, DegPm1_pre, Psub As Double
        Dim Pout_post, Pout_sedt_post, KOC_adsorb, dP_REG_dis As Double
        Dim VFSMOD_AREA As Single 'vfsmod=m3, przm=ha-m

        VFSMOD_VOLUME = CSng(Math.Sqrt(AFIELD * 10000))
        ' Same conversion as Width in BK_VFSMODrun_NEW1.
        VFSMOD_AREA = CSng(CSng(txtVFSWidth.Text) / 3.28)

        'spatial variables and parameters
        myRecordset = dbase.OpenRecordset("select * from usepattern where UsePattern=" & UsePattern)
        'FC1, OC1, CLAY1, BD1,  
        FC = CSng(myRecordset.Fields("FC1").Value)
        ' This local OC1 hides the OC1 used by BK_VFSMODrun_NEW1, so Koc_con here uses the
        ' recordset's value.
        OC1 = CSng(myRecordset.Fields("OC1").Value)
        CLAY = CSng(myRecordset.Fields("CLAY1").Value)
        BD = CSng(myRecordset.Fields("BD1").Value)
        myRecordset.Close()
        myRecordset = Nothing

        MetFile = New IO.StreamReader(strZTSfile)
        stringvalue = MetFile.ReadToEnd
        MetFile.Close()
        'separate the whole PRZM string into lines, each line is one day results
        propstring = Split(stringvalue, vbCrLf)

        ' ET(0) stays 0 here, so the first day's infiltration is Math.Min(0, FC) times the volume,
        ' which is 0.
        ReDim Sed_yld_i(DAYS), Runoff(DAYS), ET(DAYS)
        For i = 1 To DAYS
            sa1 = propstring(i + 3 - 1).Split(" ", 11, StringSplitOptions.RemoveEmptyEntries)
            Sed_yld_i(i) = CDbl(sa1(5))
            Runoff(i) = CDbl(sa1(6))
            ET(i) = CDbl(sa1(9))
        Next

        Dim sw_names As StreamWriter
        Dim sw_given As StreamWriter
        sw_names = New System.IO.StreamWriter(APPPath & "\VFSMOD\outputs\owqlog.csv", False)
        line = "day,Qin(m3),Ein(kg),dQ,dE,Pid(mg),Pip(mg),dP(REG),dP(LUO),Pm0,Deg,Pod(mg),Pop(mg),Fph_eq,Psub"
        sw_names.WriteLine(line)

        Dim f_res, f_thr As Double
        ' Non-numeric text in either box makes CDbl throw before any output is read.
        f_res = CDbl(txtFres.Text)
        f_thr = CDbl(txtFthr.Text)
        Dim exable As Boolean = False
        Dim D As Double = FC * 0.02 * VFSMOD_VOLUME * VFSMOD_AREA
        Dim Koc_con As Double = KOC * OC1 / 100 / 1000  'kg OC/L water
        Dim D_para As Double = 0.02 * VFSMOD_VOLUME * VFSMOD_AREA * BD * 1000

        'Read simulation results from VFSMOD
        MetFile = New IO.StreamReader(strVFSMODoutfile)
        stringvalue = MetFile.ReadLine
        ' The first ReadLine drops the header. The loop ends when the look-ahead read below finds
        ' no more lines.
        stringvalue = MetFile.ReadLine  'skip the header and read the first record

        Do While stringvalue IsNot Nothing
            ' The fields are day, Qin, Ein, and the dissolved and sediment percentages. Anything
            ' after the fifth comma stays in the sixth piece and is ignored.
            sa1 = stringvalue.Split(New Char() {","c}, 6, StringSplitOptions.RemoveEmptyEntries)

            i = CInt(sa1(0))
            Qin = CDbl(sa1(1))
            Ein = CDbl(sa1(2))
            f_out_dis = CDbl(sa1(3)) / 100
            f_out_sedt = CDbl(sa1(4)) / 100
            Pin_dry = Sed_yld_i(i) * AFIELD * 10 ^ 11
            Pin_wet = Runoff(i) * AFIELD * 10 ^ 11

            line = stringvalue

            'compute fluxes (infiltration, surface runoff, through flow, resuspended sediment)
            Inf = Math.Min(ET(i - 1), FC) * 0.02 * VFSMOD_VOLUME * VFSMOD_AREA
            ' Infiltration is topped up by Qin, but not beyond D. For example, D 100, Inf 60 and
            ' Qin 50 give 100.
            Inf_LN = Inf + Math.Min(Qin, D - Inf)
            Qsurf = (1 - f_out_dis) * Qin
            Qout_thr = Math.Min(f_thr * Qin, Qsurf)
            Eout_res = f_res * (1 - f_out_sedt) * Ein
            ' A zero Qin or Ein makes these Double divisions Infinity or NaN, and that spreads
            ' through the rest of the day's values.
            Ce_in_dis = Pin_dry / Qin
            Ce_in_sedt = Pin_wet / Ein
            If exable Then
                Ce_in_dis = (Pin_dry + Pin_wet) / (Qin + Ein * Koc_con)
                If Ce_in_dis > SOL * 1000 Then
                    Ce_in_dis = SOL * 1000
                    Ce_in_sedt = (Pin_dry + Pin_wet - Qin * Ce_in_dis) / Ein
                Else
                    Ce_in_sedt = Koc_con * Ce_in_dis
                End If
                Pin_wet = Pin_dry + Pin_wet - Qin * Ce_in_dis
                Pin_dry = Qin * Ce_in_dis
            End If
            line = line & CStr(Pin_dry) & "," & CStr(Pin_wet) & ","

            'state variables concentration (post updated)
            Ce_out_dis = (f_out_dis * Qin * Ce_in_dis + Qout_thr * Ce_in_dis + Pin_wet * f_out_sedt + Eout_res * Ce_in_sedt + DegPm1) / _
                         (Inf + Qin * f_out_dis + Qout_thr + (D_para + Eout_res) * Koc_con)
            Pc_con = Koc_con * Ce_out_dis
            If Ce_out_dis > SOL * 1000 Then
                Ce_out_dis = SOL * 1000
                Pc_con = (f_out_dis * Qin * Ce_in_dis + Qout_thr * Ce_in_dis + Pin_wet * f_out_sedt + Eout_res * Ce_in_sedt + DegPm1 - _
                          Ce_out_dis * (Inf + Qin * f_out_dis + Qout_thr)) / (D_para + Eout_res)
            End If
            ' Unlike BK_VFSMODrun_NEW1, the water held uses Inf_LN rather than D.
            DegPm1 = Inf_LN * Ce_out_dis + D_para * Pc_con
            ' Water passing below the strip, floored at zero. For example, 0.5*50 + 60 - 100 = -15
            ' gives Psub 0.
            Psub = Ce_out_dis * Math.Max(0, f_out_dis * Qin + Inf - Inf_LN)
            Pout_post = (Qsurf - Qout_thr) * Ce_in_dis + Qout_thr * Ce_out_dis
            Sed_yld_i(i) = Pout_post / AFIELD / 10 ^ 11
            Pout_sedt_post = (1 - f_out_sedt) * Ein * Ce_in_sedt + Eout_res * (Pc_con - Ce_in_sedt)
            Runoff(i) = Pout_sedt_post / AFIELD / 10 ^ 11
            KOC_adsorb = Qin / Ein / Koc_con

            ' With no selection, the result is 0. An index above 3 matches no case and keeps the
            ' previous record's value. For example, equation (8) with 60 and 80 percent gives
            ' -14.94 + 16.716 + 70.24 ≈ 72.0. All results are then clamped to 0 to 100.
            Select Case cbxRegression.SelectedIndex
                Case -1
                    dP_REG_dis = 0
                Case 0 'overall: equation (4)
                    dP_REG_dis = 24.79 + 0.54 * (f_out_dis * 100) + 0.52 * _
                       (f_out_sedt * 100) - 2.42 * Math.Log(1 + KOC_adsorb) - 0.89 * CLAY
                Case 1  'snow melt equation (7)
                    dP_REG_dis = -11.5142 + 0.5949 * (f_out_dis * 100) + _
                                0.4892 * (f_out_sedt * 100) - _
                                0.3753 * Math.Log(1 + KOC_adsorb) + 0.2039 * CLAY
                Case 2  'general equation (8)
                    dP_REG_dis = -14.94 + 0.2786 * (f_out_dis * 100) + _
                        0.878 * (f_out_sedt * 100)
                Case 3  'sedt+adt: equation (10)
                    dP_REG_dis = -21.48 + 9.85 * Math.Log(1 + KOC_adsorb) + 1.0927 * (f_out_sedt * 100)
            End Select
            dP_REG_dis = Math.Min(dP_REG_dis, 100)
            dP_REG_dis = Math.Max(dP_REG_dis, 0)

            line = line & CStr(dP_REG_dis) & ","
            If Pin_dry + Pin_wet = 0 Then
                line = line & "0,"
            Else
                ' The variable is reused for the mass-balance reduction. A zero input logs 0 here,
                ' where BK_VFSMODrun_NEW1 logs NA.
                dP_REG_dis = 1 - (Pout_post + Pout_sedt_post) / (Pin_dry + Pin_wet)
                If dP_REG_dis > 1 Then dP_REG_dis = 1
                line = line & CStr(dP_REG_dis * 100) & ","
            End If

            ' Reads the next record now, both to measure the decay gap and to drive the loop
            ' condition. The last record decays to DAYS, one day less than in BK_VFSMODrun_NEW1.
            If MetFile.Peek > -1 Then
                stringvalue = MetFile.ReadLine
                sa1 = stringvalue.Split(New Char() {","c}, 5, StringSplitOptions.RemoveEmptyEntries)
                lineSegmentNo_next = CInt(sa1(0))
            Else
                lineSegmentNo_next = DAYS
                stringvalue = Nothing
            End If
            lineSegmentNo = lineSegmentNo_next - i

            DegPm1_pre = DegPm1
            DegPm1 = DegPm1 * System.Math.Exp(-0.693 / AERO * lineSegmentNo)
            ' Logs the carried mass after decay and the amount lost during the gap.
            line = line & CStr(DegPm1) & "," & CStr(DegPm1_pre - DegPm1) & ","
            line = line & CStr(Pout_post) & "," & CStr(Pout_sedt_post) & ","
            line = line & CStr(KOC_adsorb) & "," & CStr(Psub) & ","
            sw_names.WriteLine(line)

            sa1 = propstring(i + 3 - 1).Split(New Char() {" "c}, 11, StringSplitOptions.RemoveEmptyEntries)
            sa1(0) = SysFun.FD(sa1(0), 2, True, " ")
            sa1(1) = SysFun.FD(sa1(1), 3, True, " ")
            sa1(2) = SysFun.FD(sa1(2), 3, True, " ") & "      "
            ' Runoff becomes the surface flow in field units, and erosion becomes Ein reduced by
            ' the sediment reduction and divided by 1000.
            sa1(3) = FS(Qsurf / AFIELD / 100, 14, 4, 3, True)
            sa1(4) = FS(Ein * (1 - f_out_sedt) / 1000, 14, 4, 3, True)
            sa1(5) = FS(Sed_yld_i(i), 14, 4, 3, True)
            sa1(6) = FS(Runoff(i), 14, 4, 3, True)
            sa1(7) = FS(0, 14, 4, 3, True)
            sa1(8) = FS(0, 14, 4, 3, True)
            sa1(9) = Nothing
            sa1(10) = Nothing
            propstring(i + 3 - 1) = Join(sa1, Nothing)
        Loop
        MetFile.Close()
        sw_names.Close()

        'write PRZM simulation results into PRZM file
        stringvalue = Join(propstring, vbCrLf)
        ' Overwrites the ZTS file that was read at the start. Days missing from the CSV keep their
        ' original lines.
        sw_given = New StreamWriter(strZTSfile, False)
        sw_given.Write(stringvalue)
        sw_given.Close()
    End Sub

#End Region

End Class
