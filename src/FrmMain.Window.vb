Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Start and close"
    ''' <summary>
    ''' The program folder is the current directory, its bin folder holds the scenarios, weather
    ''' files and models, and PREM.dat (or PREM.mdb) beside PREM.exe is the data file.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strCompileMode = "Public"
        strPREM = "Pesticide Registration Evaluation Model (PREM) For Surface Water Protection"
        Version = "5.0"
        APPPath = My.Computer.FileSystem.CurrentDirectory & "\"
        SysFun.BINPath = APPPath & "bin\"

        ' A space anywhere in the program folder's path stops start-up; Close only ends the form,
        ' so Exit Sub is what keeps the rest of Load from running.
        If APPPath.IndexOf(" ") >= 0 Then
            MsgBox("You are running the model from:" & vbCr & APPPath & vbCr & vbCr &
                   "Space character in the directory of the model is not allowed. Please change the directory name and try again.", MsgBoxStyle.Critical)
            Close()
            Exit Sub
        End If
        ' The drive is looked up from the first character of APPPath, which is the drive letter
        ' for a path such as C:\PREM\.
        Dim drive As DriveInfo = My.Computer.FileSystem.GetDriveInfo(APPPath(0))
        ' A folder on drive letter H passes whatever its drive type. Any other drive passes only
        ' when it is a fixed disk. And evaluates both sides, so the drive type is read even for H.
        If APPPath(0) <> "H" And drive.DriveType <> DriveType.Fixed Then
            MsgBox("Please copy the folder (with program and supporting data) to your local computer" & vbCr &
                   "(e.g., C:\PREM\) before registration evaluation." & vbCr & vbCr & "The program will exit.", MsgBoxStyle.Critical)
            Close()
            Exit Sub
        End If

        ' PREM.dat is preferred. PREM.mdb is tried only when no PREM.dat is found, and start-up
        ' stops when neither exists.
        DatabasePathName = APPPath & "PREM.dat"
        If Not File.Exists(DatabasePathName) Then
            DatabasePathName = APPPath & "PREM.mdb"
            If Not File.Exists(DatabasePathName) Then
                MsgBox("Database is missing!" & vbCr &
                       "Please put the program (PREM.exe) and the supporing data (PREM.dat) in the same folder.", MsgBoxStyle.Critical)
                Close()
                Exit Sub
            End If
        End If
        ' This one DAO connection is held in dbase for the life of the form and is used by the
        ' combo fills below and by the chemical handlers. FrmMain_FormClosed closes it.
        dbase = New DAO.DBEngine().OpenDatabase(DatabasePathName)

        BIG = 99995
        focSED = 0.04
        Me.Text = "PREM" & FF(Version, 3, 1, True, False)
        FrmAbout.Label1.Text = strPREM & ", version " & Version

        ' Columns 1 to 21 are the database's; the auxiliary columns follow.
        nPROPinDB = 21
        colSOL = 1 : colKOC = 2 : colHYDRO = 3 : colAERO = 4 : colANAER = 5 : colFD = 6 : colAERO_W = 7
        colANAER_W = 8 : colMWT = 9 : colVP = 10 : colAQPHOT = 11 : colSPHOT = 12 : colTOX = 13 : colTOXSED = 14
        colTOXSED_UNIT = 15 : colDKW = 16 : colDKD = 17 : colDKP = 18 : colDKH = 19 : colDKS = 20 : colDKF = 21
        ' The seven auxiliary columns are numbered 22 to 28, directly after colDKF, so a row spans
        ' nPROPinDB + nPROPaux = 28 columns.
        nPROPaux = 7
        colHENRY = 22 : colHEATHenry = 23 : colTOXSED_ORIGINAL = 24 : colDENSITY = 25 : colLogKow = 26 : colDAIR = 27 : colSCF = 28

        ' Both arrays get indices 0 to 21. Index 0 is never filled, and only the database columns
        ' get a name and description here.
        ReDim PROPVAR(nPROPinDB)
        ReDim PROPDES(nPROPinDB)
        PROPVAR(colSOL) = "SOL" : PROPDES(colSOL) = "water solubility (mg/l)"
        PROPVAR(colKOC) = "KOC" : PROPDES(colKOC) = "OC-normalized soil adsorption coefficient (l/kg[OC])"
        PROPVAR(colHYDRO) = "HYDRO" : PROPDES(colHYDRO) = "hydrolysis half-life (HL) (day)"
        PROPVAR(colAERO) = "AERO" : PROPDES(colAERO) = "aerobic soil metabolism HL (day)"
        PROPVAR(colANAER) = "ANAER" : PROPDES(colANAER) = "anaerobic soil metabolism HL (day)"
        PROPVAR(colFD) = "FD" : PROPDES(colFD) = "field dissipation HL (day)"
        PROPVAR(colAERO_W) = "AERO_W" : PROPDES(colAERO_W) = "aerobic aquatic metabolism HL (day)"
        PROPVAR(colANAER_W) = "ANAER_W" : PROPDES(colANAER_W) = "anaerobic aquatic metabolism HL (day)"
        PROPVAR(colMWT) = "MWT" : PROPDES(colMWT) = "molecular weight (g/mol)"
        PROPVAR(colVP) = "VP" : PROPDES(colVP) = "vapor pressure (torr)"
        PROPVAR(colAQPHOT) = "AQPHOT" : PROPDES(colAQPHOT) = "aqueous photolysis half-life (day)"
        PROPVAR(colSPHOT) = "SPHOT" : PROPDES(colSPHOT) = "soil photolysis half-life (day)"
        PROPVAR(colTOX) = "TOX" : PROPDES(colTOX) = "the lowest toxicity in water (ppb)"
        PROPVAR(colTOXSED) = "TOXSED" : PROPDES(colTOXSED) = "the lowest toxicity in sediment (ppb, pore water)"
        ' TOXSED_UNIT gets no PROPDES entry, so its row in DgvInputs shows no tooltip.
        PROPVAR(colTOXSED_UNIT) = "TOXSED_UNIT"
        PROPVAR(colDKW) = "DKW" : PROPDES(colDKW) = "molar formation fraction, water"
        PROPVAR(colDKD) = "DKD" : PROPDES(colDKD) = "molar formation fraction, benthic"
        PROPVAR(colDKP) = "DKP" : PROPDES(colDKP) = "molar formation fraction, aqueous photolysis"
        PROPVAR(colDKH) = "DKH" : PROPDES(colDKH) = "molar formation fraction, hydrolysis"
        PROPVAR(colDKS) = "DKS" : PROPDES(colDKS) = "molar formation fraction, soil"
        PROPVAR(colDKF) = "DKF" : PROPDES(colDKF) = "molar formation fraction, foliar"

        ReDim INDICATOR(6, 2)
        ReDim RECOMID(2)
        START_YEAR = 1961
        END_YEAR = 1990
        YEARS = 30
        ' DateDiff counts the days between the two dates, and the +1 includes the last day. For a
        ' single non-leap year, 1 January to 31 December gives 364 + 1 = 365. YEARS is set
        ' separately and is not derived from START_YEAR and END_YEAR.
        DAYS = CInt(DateDiff(DateInterval.Day, New Date(START_YEAR, 1, 1), New Date(END_YEAR, 12, 31)) + 1)
        UseInterval_YEAR = 1

        ' This is called with Nothing at start-up. After a chemical is added, it is called with
        ' the new chemical's name.
        UpdateAIList(Nothing)
        FillComboBoxFromDAO(cbxReceivingWaterScenario, dbase, "receivingwater", "scenarioname", "order by scenarioname")
        cbxReceivingWaterScenario.SelectedItem = "USEPA pond"
        ' The sediment-basin list is filled from the same receivingwater table, in the same order
        ' and with the same default, as the receiving-water list.
        FillComboBoxFromDAO(cbxSedimentBasinScenario, dbase, "receivingwater", "scenarioname", "order by scenarioname")
        cbxSedimentBasinScenario.SelectedItem = "USEPA pond"
        PopulateUsePatterns(cbxHPattern, Nothing)
        ' Changing the index from its initial -1 raises CbxDrift_SelectedIndexChanged, which fills
        ' in 0.99 efficiency and 0.01 drift and locks both boxes.
        cbxDrift.SelectedIndex = 1
        CbxCAM2.SelectedIndex = 0
        FrmAbout.LoadUserModels()
        strModelStatus = "Normal"
    End Sub

    Private Sub FrmMain_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Load can close the form before the database is opened, so dbase may still be Nothing
        ' here.
        If Not dbase Is Nothing Then
            dbase.Close() : dbase = Nothing
        End If
    End Sub
#End Region

#Region "Chemical"
    ''' <summary>
    ''' Shows the chosen chemical's properties in DgvInputs, one row per PROPVAR; the first item
    ''' adds a chemical to chemprop under a name the user gives.
    ''' </summary>
    Private Sub CbxChemname_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbxChemname.SelectedIndexChanged
        ' SelectedItem is Nothing when the list has been cleared or nothing is chosen, and then
        ' there is nothing to show.
        If cbxChemname.SelectedItem Is Nothing Then Exit Sub
        Dim rs As DAO.Recordset
        ' The first item is a command, not a chemical. Choosing it inserts a new chemprop row
        ' instead of loading one.
        If cbxChemname.SelectedItem.ToString = "Add a new chemical..." Then
            ' The typed name becomes the chosen chemical only once it is added.
            Dim name As String = InputBox("Chemical Name = ", "Add a new chemical to the database")
            ' InputBox returns an empty string both when the user cancels and when they enter
            ' nothing, so both cases add nothing.
            If name.Length = 0 Then Exit Sub
            If name.IndexOf(" ") > -1 Or name.IndexOf(",") > -1 Then
                MsgBox("Space and comma are not suggested in chemical name.")
                Exit Sub
            End If
            ' The typed name is compared with every list entry. The command item itself can never
            ' match, because it contains spaces, which were rejected above.
            For Each strline As String In cbxChemname.Items
                If name = strline Then
                    MsgBox("The chemical name of " & name & " exists in the database.")
                    Exit Sub
                End If
            Next
            ' CHEMNAME_P is set before the insert, so the new row and the later UpdateAIList call
            ' use the same name.
            CHEMNAME_P = name
            rs = dbase.OpenRecordset("chemprop", DAO.RecordsetTypeEnum.dbOpenDynaset)
            rs.AddNew()
            rs.Fields("CHEMNAME").Value = CHEMNAME_P
            rs.Update(1)
            rs.Close()
            ' This is called with (True, True) after adding a chemical, and with (False, True)
            ' after loading an existing one.
            PREM_Ini(True, True)
            ' Selecting the new name shows its (empty) data.
            UpdateAIList(CHEMNAME_P)
            Exit Sub
        End If

        CHEMNAME_P = cbxChemname.SelectedItem.ToString
        rs = OpenChemprop(CHEMNAME_P)
        DgvInputs.Rows.Clear()
        ' Property columns are 1-based but grid rows are 0-based, so column i goes to row i - 1.
        ' For example, SOL (i = 1) fills row 0 and DKF (i = 21) fills row 20.
        For i As Integer = 1 To nPROPinDB
            Dim value As Object = rs.Fields(PROPVAR(i)).Value
            ' A DBNull field is turned into Nothing, so a missing value shows as an empty cell.
            DgvInputs.Rows.Add(If(IsDBNull(value), Nothing, value))
            DgvInputs.Rows(i - 1).HeaderCell.Value = PROPVAR(i)
            DgvInputs.Rows(i - 1).HeaderCell.ToolTipText = PROPDES(i)
        Next
        rs.Close()
        ' The change flag is cleared after the grid is refilled, so the save prompt in
        ' DgvInputs_Leave only follows changes made after this load.
        blnChemDataChange = False
        PREM_Ini(False, True)
    End Sub

    Private Sub DgvInputs_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles DgvInputs.Leave
        ' AndAlso means the question is asked only when the flag is set. Answering No keeps the
        ' edits in the grid without saving them.
        If blnChemDataChange AndAlso MsgBox("Chemical data of " & CHEMNAME_P & " have been changed. Save the changes?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            DgvInputs_SaveData()
        End If
    End Sub

    Private Sub LblParaNote_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblParaNote.LinkClicked
        Dim msg As String
        ' The help text lists each property with its unit, including the three codes TOXSED_UNIT
        ' may hold.
        msg = "SOL (ppm): solubility in water" & vbCrLf
        msg &= "KOC (L/kg[OC]): OC-normalized soil adsorption coefficient" & vbCrLf
        msg &= "HYDRO (day): hydrolysis half-life" & vbCrLf
        msg &= "AERO/ANAER (day): aerobic/anaerobic soil metabolism half-life" & vbCrLf
        msg &= "FD (day): field dissipation" & vbCrLf
        msg &= "AERO_W/ANAER _W (day): aerobic/anaerobic aquatic metabolism half-life" & vbCrLf
        msg &= "MWT (g/mol): molecular weight" & vbCrLf
        msg &= "VP (torr): vapor pressure" & vbCrLf
        msg &= "AQPHOT/SPHOT (day): aqueous/soil photolysis half-life" & vbCrLf
        msg &= "TOX (ppb): the lowest toxicity value in water" & vbCrLf
        msg &= "TOXSED (see below): the lowest toxicity value in sediment or pore water" & vbCrLf
        msg &= "TOXSED_UNIT, unit of TOXSED: " & vbCrLf
        msg &= "             1=" & ChrW(&HB5) & "g/kg[dry weight], 2=" & ChrW(&HB5) & "g/L[pore water], 3=" & ChrW(&HB5) & "g/g[OC]" & vbCrLf
        msg &= "DK's (dimensionless): for degradates only, molar formation fraction in water (DKW), sediment (DKD), aqueous photolysis (DKP), hydrolysis (DKH), soil (DKS), and foliar (DKF)." & vbCrLf
        MsgBox(msg)
    End Sub

    Private Sub BtnClearDeg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearDeg.Click
        ' Emptying the degradate list allows the filter-strip box to be checked again, and makes
        ' Save_Project write a degradate count of 0.
        lstDeg.Items.Clear()
    End Sub
#End Region

#Region "Application and mitigation"
    ''' <summary>
    ''' Indices 0 to 3 preset the efficiency and drift and lock the boxes; 4 (user-defined) clears
    ''' and unlocks them.
    ''' </summary>
    Private Sub CbxDrift_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbxDrift.SelectedIndexChanged
        ' An index outside 0 to 4, such as -1, matches no case and leaves the text unchanged,
        ' while both boxes are still disabled below.
        Select Case cbxDrift.SelectedIndex
            Case 0 'aerial
                txtAPPEFF.Text = "0.95"
                txtDRIFT.Text = "0.05"
            Case 1 'ground
                txtAPPEFF.Text = "0.99"
                txtDRIFT.Text = "0.01"
            Case 2 'air blast
                txtAPPEFF.Text = "0.99"
                txtDRIFT.Text = "0.03"
            Case 3 'no drift
                txtAPPEFF.Text = "1.00"
                txtDRIFT.Text = "0.00"
            Case 4 'user defined
                ' Setting Text to Nothing leaves the box empty, so the user must type both values.
                txtAPPEFF.Text = Nothing
                txtDRIFT.Text = Nothing
        End Select
        ' The boxes can be edited only for the user-defined choice. For example, index 2 writes
        ' 0.99 and 0.03 and then locks both boxes.
        txtAPPEFF.Enabled = cbxDrift.SelectedIndex = 4
        txtDRIFT.Enabled = cbxDrift.SelectedIndex = 4
    End Sub

    ''' <summary>The filter strip is not simulated for aquatic and rice uses, nor with degradates.</summary>
    Private Sub ChkVFS_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkVFS.CheckedChanged
        If chkVFS.Checked Then
            ' Unchecking the box inside its own handler raises this event again with Checked
            ' False. That nested call disables both group boxes, and Exit Sub then skips the rest
            ' of the outer call.
            If UsePattern = 30 Or UsePattern = 40 Then
                MsgBox("VFS simulation for aquatic/rice uses is not developed yet.")
                chkVFS.Checked = False
                Exit Sub
            End If
            ' Any entry in lstDeg blocks the filter strip. BtnClearDeg_Click empties the list so
            ' the box can be checked.
            If lstDeg.Items.Count > 0 Then
                MsgBox("VFS simulation for pesticide degradates is not developed yet.")
                chkVFS.Checked = False
                Exit Sub
            End If
        End If
        GroupBox2.Enabled = chkVFS.Checked
        GroupBox3.Enabled = chkVFS.Checked
    End Sub
#End Region

#Region "Menus"
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        FrmAbout.ShowDialog()
    End Sub

    Private Sub ViewHelpToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewHelpToolStripMenuItem.Click
        If File.Exists(APPPath & "UsersManual.pdf") Then
            ' UseShellExecute lets the operating system open the PDF with its associated viewer,
            ' instead of trying to run it as a program.
            Process.Start(New ProcessStartInfo(APPPath & "UsersManual.pdf") With {.UseShellExecute = True})
        ElseIf MsgBox("Users manual is not found in the program folder. Would you like to view it online?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Process.Start("http://models.example/docs/sw_models.htm")
        End If
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click
        ' In Visual Basic, a string compared with Nothing is also equal to an empty string, so an
        ' unset or empty chemical name is refused. A SelectedIndex below 0 means no use pattern is
        ' chosen.
        If CHEMNAME_P = Nothing Or cbxHPattern.SelectedIndex < 0 Then
            MsgBox("Please specify the chemical and the use pattern first.")
            Exit Sub
        End If
        Dim dlg As New SaveFileDialog With {
            .Filter = "PREM project file|*.PREM",
            .Title = "Save input parameters of the current evaluation"
        }
        ' Cancelling the dialog returns before any file is created.
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        Save_Project(dlg.FileName)
        MsgBox("The evaluation has been saved:" & vbCr & dlg.FileName)
    End Sub

    ''' <summary>
    ''' Writes the inputs in the sections and line order that Load_Project reads: each line is
    ''' "value TAB comment"; a check box with a value is 0 when off, the value (or -1) when on.
    ''' </summary>
    Private Sub Save_Project(ByVal OutputFile As String)
        ' A new StreamWriter replaces any existing file with the same name.
        Dim w As New StreamWriter(OutputFile)
        ' Put writes one line: the value, then a tab, then the comment. A value of Nothing, such
        ' as an empty grid cell, leaves the field before the tab empty.
        Dim Put = Sub(value As Object, comment As String) w.WriteLine(CStr(value) & vbTab & comment)
        ' Opt writes 0 when the box is unchecked. When it is checked, it writes the typed number
        ' if it is above zero, and -1 otherwise. For example, a checked box with "3" writes 3, but
        ' a checked box with "" or "0" writes -1.
        Dim Opt = Sub(chk As CheckBox, txt As TextBox, comment As String) Put(If(Not chk.Checked, "0", If(Val(txt.Text) > 0, txt.Text, "-1")), comment)
        ' Each bracketed header line starts a section. The lines that follow are read by position,
        ' so their order is part of the file format.
        w.WriteLine("[Description]")
        w.WriteLine(CHEMNAME_P & ", " & cbxHPattern.Text)
        w.WriteLine("[Date/time updated]")
        w.WriteLine(Now.ToString)
        w.WriteLine("[PREM version]")
        w.WriteLine(Version)
        w.WriteLine("[Chemical]")
        w.WriteLine(CHEMNAME_P)
        w.WriteLine("[Scenario]")
        Put(UsePattern, cbxHPattern.Text)
        ' The water body is a single number: -2 for the ERA option, -1 for the DWA option, or
        ' otherwise the receiving-water list's index.
        Put(If(ObnWaterbody_ERA.Checked, -2, If(ObnWaterbody_DWA.Checked, -1, cbxReceivingWaterScenario.SelectedIndex)), "water body (-2 ERA, -1 DWA, scenario index)")

        w.WriteLine("[Label]")
        ' Individual applications are written as a count, the first day and month, and then six
        ' cell values per grid row. Three rows therefore add 18 lines after those three values.
        If UsePattern >= 60 And ObnAdvAppl_Ag.Checked Then
            w.WriteLine("Individual")
            Put(dgvApps.Rows.Count, "applications")
            Put(txtDD1stAPP.Text, "day of the first application")
            Put(txtMM1stAPP.Text, "month of the first application")
            For Each row As DataGridViewRow In dgvApps.Rows
                For j As Integer = 0 To 5
                    Put(row.Cells(j).Value, dgvApps.Columns(j).HeaderText)
                Next
            Next
        ElseIf UsePattern = 20 Then
            Put(CbxUsePattern_DtD.SelectedIndex, "DtD use pattern")
            Put(TxtLabelRate_DtD.Text, "label rate")
            Put(TxtInterval_DtD.Text, "interval (day)")
            Put(TxtWashoff_DtD.Text, "washoff")
            Put(txtf1_DtD.Text, "f1")
            Put(If(Chkf3_DtD.Checked, "-1", txtf3_DtD.Text), "f3 (-1 estimated)")
            ' The RTU flag is -1 followed by a mass line, or 0 with no mass line, so a reader must
            ' check the flag before reading further.
            If ChkDtD_RTU.Checked Then
                Put(-1, "RTU")
                Put(TxtDtD_RTUmass.Text, "RTU mass")
            Else
                Put(0, "RTU")
            End If
        Else
            ' A keyword line, Conc or Rate, says how to read the single value that follows it. The
            ' four timing lines are then the same in both cases.
            If obnUseConc.Checked Then
                w.WriteLine("Conc")
                Put(txtUseConc.Text, "target concentration (ppb)")
            Else
                w.WriteLine("Rate")
                Put(txtSingleRate.Text, "rate (kg/ha)")
            End If
            Put(txtInterval.Text, "interval (day)")
            Put(txtApps.Text, "applications")
            Put(txtDD1stAPP.Text, "day of the first application")
            Put(txtMM1stAPP.Text, "month of the first application")
        End If

        w.WriteLine("[Degradates]")
        ' The count comes first, so a reader knows how many name lines follow. Each name is
        ' written with its ToString text.
        Put(lstDeg.Items.Count, "degradates")
        For Each strDeg As Object In lstDeg.Items
            w.WriteLine(strDeg)
        Next

        w.WriteLine("[Urban]")
        w.WriteLine(If(obnCommericalIndustrial.Checked, "Commercial/industrial", "Residential"))
        Put("NA", "Pest column")
        Put("NA", "Bypass column")
        Put("NA", "Impervious fraction")
        ' CInt of a Boolean gives -1 for True and 0 for False, so the flags in this and later
        ' sections are written as -1 or 0.
        Put(CInt(chkAppExtent.Checked), "application extent")
        Put(txtf1t.Text, "f1t (%)")
        Put(txtf2t.Text, "f2t (%)")
        Put(txtf3t.Text, "f3t (%)")
        Put(txtf4t.Text, "f4t (%)")
        Put(txtftIMPby.Text, "ftIMPby (%)")
        Put(CInt(chkKdIMP.Checked), "KdIMP")
        Put(txtKdIMP.Text, "KdIMP (L/kg)")

        w.WriteLine("[Rice]")
        Put(txtHolding.Text, "water-holding period (day)")
        ' An empty drift factor is written as NA rather than an empty field.
        Put(If(TxtRiceDrift.Text = "", "NA", TxtRiceDrift.Text), "drift factor")
        Put(CInt(chkCArice.Checked), "CA rice defaults")
        ' The twelve calendar lines are written only when the CA rice defaults are off, so the
        ' length of this section depends on that flag.
        If Not chkCArice.Checked Then
            Put(txtMMflood.Text, "flood month") : Put(txtDDflood.Text, "flood day")
            Put(If(ChkRiceDepth1.Checked, txtRiceDepth1.Text, "NA"), "initial depth (m)")
            Put(txtMMseed.Text, "seed month") : Put(txtDDseed.Text, "seed day")
            Put(txtRiceDepth2.Text, "permanent depth (m)")
            Put(txtMMdrain.Text, "drain month") : Put(txtDDdrain.Text, "drain day")
            Put(txtMMemerg.Text, "emergence month") : Put(txtDDemerg.Text, "emergence day")
            Put(txtMMmature.Text, "maturity month") : Put(txtDDmature.Text, "maturity day")
            Put(txtMMharvest.Text, "harvest month") : Put(txtDDharvest.Text, "harvest day")
        End If

        w.WriteLine("[Crop]")
        Put(CbxCAM2.SelectedIndex, "CAM")
        Put(txtDEPI.Text, "depth (cm)")
        Put(cbxDrift.SelectedIndex, "drift option")
        Put(txtAPPEFF.Text, "efficiency")
        Put(txtDRIFT.Text, "drift")
        Put(CInt(chkPRZMdefault.Checked), "PRZM defaults")
        ' The four crop parameters follow only when the PRZM defaults are off.
        If Not chkPRZMdefault.Checked Then
            Put(txtFEXTRC.Text, "FEXTRC") : Put(txtPLVKRT.Text, "PLVKRT") : Put(txtPLDKRT.Text, "PLDKRT") : Put(txtUPTKF.Text, "UPTKF")
        End If

        w.WriteLine("[Options]")
        Put(CInt(chkKD.Checked), "KD")
        ' The KD value line appears only when the flag line is -1.
        If chkKD.Checked Then Put(txtKD.Text, "KD soil,water")
        Put(CInt(ChkBLM.Checked), "BLM")
        ' Each Opt call writes exactly one line, whether or not its box is checked, so these five
        ' lines are always present.
        Opt(ChkAppTiming, TxtRainWindow, "rain window (day)")
        Opt(chkModifyPTA, txtModifyPTA, "fractional treated area")
        Opt(Chk2CropCycle, Txt2CropCycle, "crop season (day)")
        Opt(chkUseInterval_YEAR, txtUseInterval_YEAR, "applications every N years")
        Opt(chkVFS, txtVL, "VFS length (ft)")

        w.WriteLine("[Additional Properties]")
        ' Substring(3) drops the first three characters of the control's name, so TxtHENRY is
        ' labelled HENRY. An empty box is written as NA.
        For Each box As TextBox In {TxtSMILES, TxtHENRY, TxtHEATHenry, TxtDENSITY, TxtLogKow}
            Put(If(box.Text = "", "NA", box.Text), box.Name.Substring(3))
        Next
        ' Closing the writer flushes the buffered lines to the file. The lines may not all be
        ' written until this call.
        w.Close()
    End Sub
#End Region

End Class
