Imports System.IO

Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PRZM records C1 (applications of the run, chemicals) and C2: one line per application of
    ''' each simulated year from 1961, every UseInterval_YEAR years (dd, mm, yy, CAM, depth,
    ''' rate × UseRateAdj, efficiency, T-band).
    ''' </summary>
    Private Sub writePRZMINP_C1C2(ByVal UseRateAdj As Single, ByVal AppData(,) As Single, ByVal numChem As Integer, ByVal PRZM As StreamWriter, ByVal strScenario As String)
        ' The C1 count is totApps, while the loops below write one C2 line per simulated year and
        ' application; with UseInterval_YEAR 1 and UseApps 2 that is 30 × 2 = 60 lines, so totApps
        ' must match.
        PRZM.WriteLine("***Record C1  Number of Applications, Number of Chemicals")
        PRZM.WriteLine(totApps & ", " & numChem)
        PRZM.WriteLine("***Record C2  dd,mm,yy, cam, dep, rate, eff, tband")
        For iYear As Integer = 1961 To 1990 Step UseInterval_YEAR
            For i As Integer = 1 To UseApps
                ' AppData columns 1 and 2 are day and month, and the year is written as iYear -
                ' 1900, so 1961 becomes 61. Only the rate in column 6 is scaled by UseRateAdj.
                PRZM.WriteLine(AppData(i, 1) & "," & AppData(i, 2) & "," & (iYear - 1900) & ", " & AppData(i, 4) & "," & AppData(i, 5) & "," &
                               AppData(i, 6) * UseRateAdj & "," & AppData(i, 7) & "," & AppData(i, 8))
            Next
        Next
    End Sub

    ''' <summary>
    ''' The VVWM transfer file PL6\vvwmTransfer.txt for the parent (and degradate iDeg) in the
    ''' water body strScenario_VVWM of receivingwater; its outputs go to resVVWMp and resVVWMd.
    ''' </summary>
    Private Sub writeVVWMTransfer(ByVal strScenario_PRZM As String, ByVal strMetFile As String, ByVal UseRateAdj As Single, ByVal AppData(,) As Single, ByVal iDeg As Integer, ByVal strScenario_VVWM As String)
        ' Builds a line of the parent value, then the degradate value or 0 when iDeg is 0, then
        ' two empty fields, for example "3.5,0,,".
        Dim pair = Function(col As Integer) CStr(PROPD(0, col)) & "," & CStr(If(iDeg > 0, PROPD(iDeg, col), 0)) & ",,"
        ' The scenario name goes in as a query parameter, so it needs no quoting. The first
        ' matching receivingwater row supplies the area, flags and sediment fields used below.
        Dim qdf As DAO.QueryDef = dbase.CreateQueryDef("", "PARAMETERS pScenario Text ( 255 ); select * from receivingwater where scenarioname = pScenario")
        qdf.Parameters("pScenario").Value = strScenario_VVWM
        Dim rs As DAO.Recordset = qdf.OpenRecordset()
        Dim awater As Single = rs.Fields("area").Value
        Dim sw As New StreamWriter(APPPath & "PL6\vvwmTransfer.txt", False)
        sw.WriteLine("PRZM5")
        sw.WriteLine(CHEMNAME_P)
        ' The chemical count is 2 when a degradate is modelled, otherwise 1.
        sw.WriteLine(If(iDeg > 0, 2, 1))
        ' The single Kd value is used only for the parent alone with chkKD checked; otherwise the
        ' flag is True and Koc values follow.
        If iDeg = 0 And chkKD.Checked Then
            sw.WriteLine("False")
            sw.WriteLine(CStr(KDwater) & ",,")
        Else
            sw.WriteLine("True")
            sw.WriteLine(pair(colKOC))
        End If
        sw.WriteLine(pair(colAERO_W)) : sw.WriteLine("20,20,20,")
        sw.WriteLine(pair(colANAER_W)) : sw.WriteLine("20,20,20,")
        sw.WriteLine(pair(colAQPHOT)) : sw.WriteLine("40,40,40,")
        sw.WriteLine(pair(colHYDRO))
        sw.WriteLine(pair(colAERO)) : sw.WriteLine("20,20,20,")
        ' The rate is turned into a half-life as 0.693 / PLDKRT, so 0.1 gives 6.93; a rate of 0
        ' writes BIG instead of dividing by zero.
        sw.WriteLine(If(PLDKRT = 0, CStr(BIG), CStr(0.693 / PLDKRT)) & "," & CStr(BIG) & ",,")
        For Each col As Integer In {colMWT, colVP, colSOL}
            sw.WriteLine(pair(col))
        Next
        ' These values are written for the degradate only, or 0 for a parent-only run.
        For Each col As Integer In {colDKW, colDKD, colDKP, colDKH, colDKS, colDKF}
            sw.WriteLine(CStr(If(iDeg > 0, PROPD(iDeg, col), 0)) & ",,")
        Next
        sw.WriteLine(Val(txtDAIR.Text) & ",0,,")
        sw.WriteLine(pair(colHENRY))
        sw.WriteLine(pair(colHEATHenry))
        sw.WriteLine("2")
        sw.WriteLine(strScenario_PRZM)
        sw.WriteLine(APPPath & "PL6\" & strMetFile)
        sw.WriteLine("")
        ' simtypeflag 1 to 5 picks one of five flag strings; any other value makes Choose return
        ' Nothing.
        sw.WriteLine(Choose(CInt(rs.Fields("simtypeflag").Value), "False,False,True,False,False,False,False", "False,True,False,False,False,False,False",
                            "True,False,False,False,False,False,False", "False,False,False,True,False,False,False", "False,False,False,False,True,False,False"))
        sw.WriteLine("False,30,1,")
        sw.WriteLine(If(rs.Fields("burialflag").Value = 0, "False", "True"))
        ' The loop index is not used; it only writes four empty lines.
        For i As Integer = 35 To 38 : sw.WriteLine("") : Next
        For Each field As String In {"D_over_dx", "PRBEN", "benthic_depth", "porosity", "bulk_density", "FROC2", "DOC2", "BNMAS", "DFAC", "SUSED", "CHL", "FROC1", "DOC1", "PLMAS"}
            sw.WriteLine(rs.Fields(field).Value)
        Next
        For i As Integer = 53 To 55 : sw.WriteLine("") : Next
        sw.WriteLine(totApps)
        Dim strDays As String = "", strMass As String = ""
        For iYear As Integer = 1961 To 1990 Step UseInterval_YEAR
            For i As Integer = 1 To UseApps
                ' Day numbers count from 1 January 1961 as day 1; for example, 15 March 1961 is 73
                ' days later, giving 74. An impossible day or month makes the Date constructor
                ' throw.
                strDays &= CStr((New Date(iYear, CInt(AppData(i, 2)), CInt(AppData(i, 1))) - New Date(1961, 1, 1)).Days + 1) & ","
                ' Mass is rate × UseRateAdj × (awater / 10000) × column 9; rate 2, adjustment 1,
                ' area 20000 and column 9 of 0.05 give 0.2.
                strMass &= CStr(UseRateAdj * AppData(i, 6) * (awater / 10000) * AppData(i, 9)) & ","
            Next
        Next
        sw.WriteLine(strDays)
        sw.WriteLine(rs.Fields("simtypeflag").Value)
        sw.WriteLine(10000 * AFIELD)
        sw.WriteLine(awater)
        sw.WriteLine(rs.Fields("depth_0").Value)
        sw.WriteLine(rs.Fields("depth_max").Value)
        sw.WriteLine(strMass)
        sw.WriteLine("0")
        sw.WriteLine(rs.Fields("baseflow").Value)
        sw.WriteLine("1")
        sw.WriteLine("False")
        sw.WriteLine("False,15")
        sw.WriteLine(resVVWMp)
        sw.WriteLine(resVVWMd)
        sw.WriteLine("VVWM_Degradate2_daily.txt")
        ' The summary file names come from the daily names by swapping the suffix.
        sw.WriteLine(resVVWMp.Replace("_Pday.txt", "_Psum.txt"))
        sw.WriteLine(resVVWMd.Replace("_Dday.txt", "_Dsum.txt"))
        rs.Close()
        sw.Close()
    End Sub

    ''' <summary>
    ''' One chemical (iDeg 0 the parent alone): PRZM on the use pattern's scenario (strUsePattern),
    ''' the filter strip with blnVFS, VVWM on the receiving water, and the daily concentrations
    ''' into CONC.
    ''' </summary>
    Private Sub PL6Eval2(ByRef CONC(,,) As Double, ByVal iDeg As Integer, ByVal propmvar() As Single, ByVal AppData(,) As Single, ByVal blnVFS As Boolean)
        ' The old PRZM5.ZTS is deleted before the run, so a failed run cannot leave stale output
        ' for the next step to read.
        writePRZMINP(strUsePattern, PRZMMetFile, 1, AppData, iDeg, blnVFS)
        SysFun.MyDeleteFile2(APPPath & "PL6\PRZM5.ZTS")
        My.Computer.FileSystem.CurrentDirectory = APPPath & "PL6\"
        ' Shell waits for PRZM to exit, and PRZM runs in PL6; the working directory is restored
        ' right after.
        Shell(APPPath & "PL6\" & exePRZM, AppWinStyle.Hide, True)
        My.Computer.FileSystem.CurrentDirectory = APPPath
        ' The filter strip step runs between PRZM and VVWM, so VVWM reads its result.
        If blnVFS Then VFS_Main()
        RunVVWM(strUsePattern, PRZMMetFile, 1, AppData, iDeg, cbxReceivingWaterScenario.SelectedItem.ToString)
        ' Slot 0 of CONC's first index holds the parent, and its two columns are copied for days 1
        ' to DAYS.
        Dim VVWMCONCp(,) As Double = SysFun.ReadVVWMDaily(resVVWMp, 0, DAYS)
        For i As Integer = 1 To DAYS
            CONC(0, i, 0) = VVWMCONCp(i, 0)
            CONC(0, i, 1) = VVWMCONCp(i, 1)
        Next
        ' A degradate's concentrations are stored at index iDeg.
        If iDeg > 0 Then
            Dim VVWMCONCd(,) As Double = SysFun.ReadVVWMDaily(resVVWMd, 0, DAYS)
            For i As Integer = 1 To DAYS
                CONC(iDeg, i, 0) = VVWMCONCd(i, 0)
                CONC(iDeg, i, 1) = VVWMCONCd(i, 1)
            Next
        End If
    End Sub

    ''' <summary>The scenario's weather file with the rain of the runoff-restriction days after each application set to 0, as the name & "RR".</summary>
    Private Sub METadj2()
        ' Values below 60 are not agricultural use patterns, so no weather file is adjusted.
        If UsePattern < 60 Then
            MsgBox("Select an agricultural use pattern first.")
            Exit Sub
        End If
        ' With runoff restriction unchecked, 0 days are passed.
        Dim days As Integer = If(agpara.chkRunoffRestriction.Checked, CInt(Val(agpara.txtRunoffRestrictionDays.Text)), 0)
        SysFun.Metadj_RunoffRestriction(APPPath & "PL6\", PRZMMetFile, ConstructAppData(), days)
        MsgBox("The adjusted weather file has been written:" & vbCr & APPPath & "PL6\" & PRZMMetFile & "RR")
    End Sub

    Private Sub btnClearDeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearDeg.Click
        ' Only the listed names are cleared; chkDegEval and nDeg are left unchanged.
        lstDeg.Items.Clear()
    End Sub
End Class
