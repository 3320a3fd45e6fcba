' Event handlers for the main form's buttons, check boxes, combo boxes, menu items and link
' labels. Most of them turn the user's choices into enabled or disabled controls and preset input
' values. Some also set shared form-level values, such as CAM, strEECMA, blnSCNdwv4,
' START_YEAR/END_YEAR/YEARS/DAYS and blnChemDataChange, which other routines read later. Several
' handlers change a control's Checked or SelectedIndex property, and that change raises another
' handler here, so the order of assignments inside a handler matters. Work that needs data is
' handed to other forms or routines, such as Plot_Draw, RunModelsOnly and the dialogs, passing
' dbase where needed.
Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    Private Sub BtnApps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApps.Click
        ' The grid is resized to the number typed in TxtApps2 by adding or removing rows one at a
        ' time, so rows already filled in are kept. For example, 5 existing rows with a target of
        ' 3 removes the rows at index 4 and then index 3.
        If Not IsNumeric(TxtApps2.Text) Then
            MsgBox("Specify the number of applications per year/season.")
        Else
            ' CInt rounds any fractional entry, using banker's rounding, so "2.5" gives 2.
            Dim intApps As Integer = CInt(TxtApps2.Text)
            Dim iApps As Integer = DgvApps.Rows.Count
            If iApps = intApps Then 'no need to add (or delete) user inputs
                ' 
            ElseIf iApps < intApps Then
                Do Until iApps >= intApps
                    DgvApps.Rows.Add()
                    iApps = iApps + 1
                Loop
            Else 'remove (or delete) extra rows
                Do Until iApps <= intApps
                    ' Rows are always removed from the end, so the first intApps rows keep what
                    ' the user entered.
                    DgvApps.Rows.RemoveAt(iApps - 1)
                    iApps = iApps - 1
                Loop
            End If
        End If
    End Sub

    Private Sub BtnDrift_Calculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDrift_Calculate.Click
        Call FrmDrift.Load_Drift_Calculator(dbase)
    End Sub

    Private Sub BtnPlot_Update_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPlot_Update.Click
        ' Both toxicity values are validated before anything is plotted, and any failed check
        ' exits without calling Plot_Draw.
        If Not IsNumeric(TxtToxC_water.Text) Then
            MsgBox("Specify chronic toxicity values (ppb)")
            Exit Sub
        End If
        If Not IsNumeric(txtMA_water.Text) Then
            MsgBox("Specify test periods (day)")
            Exit Sub
        End If

        Dim intTESTDwater As Integer = txtMA_water.Text
        Dim intTESTDbenthic As Integer
        ' In Visual Basic, comparing a string with Nothing is also true for "", so a blank benthic
        ' test period falls back to the water-column period.
        If txtMA_benthic.Text = Nothing Then
            intTESTDbenthic = intTESTDwater
        Else
            If Not IsNumeric(txtMA_benthic.Text) Then
                MsgBox("Specify test periods (day)")
                Exit Sub
            End If
            intTESTDbenthic = txtMA_benthic.Text
        End If

        ' Both test periods must be at least 5 days, and this applies to the fallback value as
        ' well.
        If intTESTDwater < 5 Or intTESTDbenthic < 5 Then
            MsgBox("The duration is too short for chronic toxicity test.")
            Exit Sub
        End If

        'water column toxicity: water concentration based
        Dim sngTOXC As Single = TxtToxC_water.Text

        'benthic toxicity: initial bed sediment concentration based
        Dim sngTOXCSED As Single
        ' A blank benthic toxicity reuses the water-column value as it is, so the unit selection
        ' in CbxTOXCSED_Unit is applied only when a benthic value is typed.
        If TxtToxC_benthic.Text = Nothing Then
            sngTOXCSED = sngTOXC
        Else
            If Not IsNumeric(TxtToxC_benthic.Text) Then
                MsgBox("Specify chronic toxicity values (ppb)")
                Exit Sub
            End If
            sngTOXCSED = CSng(TxtToxC_benthic.Text)
            ' Index 0 keeps the entered value, index 1 divides it by PROPD(0, colSCF) and index 2
            ' divides it by KOCwater. For example, 10 with index 2 and KOCwater = 5 gives 2.
            Select Case CbxTOXCSED_Unit.SelectedIndex
                Case 0
                    'no need to convert
                Case 1
                    sngTOXCSED = sngTOXCSED / PROPD(0, colSCF)
                Case 2
                    sngTOXCSED = sngTOXCSED / KOCwater
            End Select
        End If

        ' With either of these options on, both divisors become 1, so the ratios passed to
        ' Plot_Draw are the raw PROPD values rather than ratios to the toxicity thresholds.
        If MenuModel4EEC.Checked = True Or ObnWaterbody_DWA.Checked = True Then
            sngTOXC = 1
            sngTOXCSED = 1
        End If

        ' Each ratio is the PROPD column value divided by its threshold. For example, PROPD(0,
        ' colTOX) = 4 with sngTOXC = 2 plots 2.
        Dim sngReplacement As Single = PROPD(0, colTOX) / sngTOXC
        Dim sngReplacementSED As Single = PROPD(0, colTOXSED) / sngTOXCSED

        Call Plot_Draw(intTESTDwater, intTESTDbenthic, sngReplacement, sngReplacementSED)
    End Sub

    Private Sub MenuDevOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDevOptions.Click
        Me.TabControl2.SelectedTab = tpgDevOptions
    End Sub

    Private Sub LblCAM_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LblCAM.LinkClicked
        Dim strHelp As String
        ' The lines are joined with vbCr so that MsgBox shows one method per line.
        strHelp = "Chemical Application Method (CAM):" & vbCr
        strHelp = strHelp & "(CAM=1) below crop, linearly decreasing incorporation to soil depth 0~4cm" & vbCr
        strHelp = strHelp & "(CAM=2) above crop (linear interception), linearly decreasing incorporation to 0~4cm" & vbCr
        strHelp = strHelp & "(CAM=3) above crop (exponential interception), linear decreasing incorporation to 0~4cm" & vbCr
        strHelp = strHelp & "(CAM=4) below crop, uniform incorporation to soil depth 0 to a user-specified depth (DEPI)" & vbCr
        strHelp = strHelp & "(CAM=5) below crop, linearly increasing incorporation to soil depth 0~DEPI" & vbCr
        strHelp = strHelp & "(CAM=6) below crop, linearly decreasing incorporation to soil depth 0~DEPI" & vbCr
        strHelp = strHelp & "(CAM=7) T-Band: not used in PREM" & vbCr
        strHelp = strHelp & "(CAM=8) below crop, application at a specific soil depth DEPI" & vbCr
        strHelp = strHelp & "(CAM=9) similar to CAM=2, but incorporation to soil depth 0~DEPI"
        MsgBox(strHelp)
    End Sub

    ''' <summary>
    ''' Fills the four down-the-drain inputs with preset values for the selected use pattern.
    ''' Indexes 4 and 8 clear them for user entry, and "NA" marks the treated area as not
    ''' applicable. The preset values are overwritten without checking ChkDefault_DtD, because both
    ''' the pattern change and the checking of that box call this routine.
    ''' </summary>
    Private Sub DtD_SetDefault()
        Dim iIndex As Integer = CbxUsePattern_DtD.SelectedIndex
        If iIndex < 0 Then Exit Sub
        Select Case iIndex
            Case 0 'dog
                TxtUseArea_DtD.Text = "NA"
                TxtSubCap_DtD.Text = "0.22"
                TxtWashoff_DtD.Text = "1"
                txtf1_DtD.Text = "0.07"
            Case 1 'dog
                TxtUseArea_DtD.Text = "NA"
                TxtSubCap_DtD.Text = "0.22"
                TxtWashoff_DtD.Text = "0.21"
                txtf1_DtD.Text = "0.07"
            Case 2 'cat
                TxtUseArea_DtD.Text = "NA"
                TxtSubCap_DtD.Text = "0.25"
                TxtWashoff_DtD.Text = "1"
                txtf1_DtD.Text = "0.05"
            Case 3 'cat
                TxtUseArea_DtD.Text = "NA"
                TxtSubCap_DtD.Text = "0.25"
                TxtWashoff_DtD.Text = "0.21"
                txtf1_DtD.Text = "0.05"
            Case 4 'per os, undefined
                TxtUseArea_DtD.Text = "NA"
                TxtSubCap_DtD.Text = ""
                TxtWashoff_DtD.Text = ""
                txtf1_DtD.Text = ""
            Case 5 'drain product (septic tank, drain)
                TxtUseArea_DtD.Text = "1"
                TxtSubCap_DtD.Text = "0.19"
                TxtWashoff_DtD.Text = "1"
                txtf1_DtD.Text = "0.76"
            Case 6 'swimming pool
                TxtUseArea_DtD.Text = "37.5"
                TxtSubCap_DtD.Text = "0.25"
                TxtWashoff_DtD.Text = "0.35"
                txtf1_DtD.Text = "0.76"
            Case 7 'carpet
                TxtUseArea_DtD.Text = "269.1"
                TxtSubCap_DtD.Text = "0.02"
                TxtWashoff_DtD.Text = "0.35"
                txtf1_DtD.Text = "0.76"
            Case 8 'undefined
                TxtUseArea_DtD.Text = ""
                TxtSubCap_DtD.Text = ""
                TxtWashoff_DtD.Text = ""
                txtf1_DtD.Text = ""
        End Select
    End Sub
    Private Sub CbxUsePattern_DtD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbxUsePattern_DtD.SelectedIndexChanged
        ' The RTU controls are disabled and the default check box is re-enabled first, so that
        ' only the case chosen below can turn them back on or off.
        ChkDtD_RTU.Enabled = False
        TxtDtD_RTUmass.Enabled = False
        ChkDefault_DtD.Enabled = True
        Dim iIndex As Integer = CbxUsePattern_DtD.SelectedIndex
        If iIndex < 0 Then Exit Sub

        Select Case iIndex
            Case 0, 1
                LblLabelRate_DtD.Text = "Max. rate of single application (µg[AI]/dog):"
            Case 2, 3
                LblLabelRate_DtD.Text = "Max. rate of single application (µg[AI]/cat):"
            Case 4 'user defined per os 
                LblLabelRate_DtD.Text = "Max. rate of single application (µg[AI]/subject):"
                ' Unchecking ChkDefault_DtD raises its CheckedChanged handler, which re-enables
                ' GrpDefault_DtD so the user can type the values.
                ChkDefault_DtD.Enabled = False
                ChkDefault_DtD.Checked = False
            Case 5 'drain product (septic tank, drain)
                LblLabelRate_DtD.Text = "Max. rate of single application (µg[AI]/drain):"
            Case 6 'swimming pool
                LblLabelRate_DtD.Text = "Max. rate of single application (µg[AI]/ft2):"
                ChkDtD_RTU.Enabled = True
                TxtDtD_RTUmass.Enabled = True
            Case 7 'carpet
                LblLabelRate_DtD.Text = "Max. rate of single application (µg[AI]/ft2):"
            Case 8 'undefine carpet-like surface
                LblLabelRate_DtD.Text = "Max. rate of single application (µg[AI]/ft2):"
                ChkDefault_DtD.Enabled = False
                ChkDefault_DtD.Checked = False
        End Select

        ' Indexes 0 to 5 are per-subject patterns whose treated area comes from the presets.
        ' Indexes 6 and up are per-facility patterns whose area the user can edit.
        If iIndex <= 5 Then
            LblUseArea.Text = "Treated area (ft2) per subject:"
            LblSubjectPerCapita.Text = "Subject per capita conversion factor:"
            TxtUseArea_DtD.Enabled = False
        Else
            LblUseArea.Text = "Treated area (ft2) per facility:"
            LblSubjectPerCapita.Text = "Facility per capita conversion factor:"
            TxtUseArea_DtD.Enabled = True
        End If

        ' The preset values are loaded after the labels and enabled states are set.
        Call DtD_SetDefault()
    End Sub

    Private Sub BtnRateCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRateCalc.Click
        RegEva_ratecal.ShowDialog()
    End Sub

    Private Sub LblHelp_DtD_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LblHelp_DtD.LinkClicked
        Dim fileurl As String
        fileurl = "https://www.agency.example/docs/emon/surfwtr/eval_drain_products.pdf"
        System.Diagnostics.Process.Start(fileurl)
    End Sub

    Private Sub MenuViewVFSsum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuViewVFSsum.Click
        ' BINPath is used as a prefix with nothing added, so it is expected to end with a path
        ' separator.
        Dim strFile As String = SysFun.BINPath & "VFSsum.txt"

        If Not File.Exists(strFile) Then
            MsgBox("VFS modeling results are not yet available. Try again after model simulations.")
            Exit Sub
        End If

        ' The file path is wrapped in double quotes so that a path containing spaces reaches the
        ' viewer in the BINPath folder as a single argument.
        System.Diagnostics.Process.Start(SysFun.BINPath & "notepad.exe", """" & strFile & """")
    End Sub

    Private Sub ChkPOTW_RTU_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDtD_RTU.CheckedChanged
        ' The mass box is usable only while the ready-to-use option is ticked.
        TxtDtD_RTUmass.Enabled = ChkDtD_RTU.Checked
    End Sub

    Private Sub LblDtD_f2QA_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LblDtD_f2QA.LinkClicked
        Dim strHelp As String
        strHelp = "[delivery factor]=1-[removal efficiency]" & vbCr
        strHelp = strHelp & "For copper, 0.18 is suggested." & vbCr
        strHelp = strHelp & "For organic compounds, use the submitted value or estimate by EPI Suite."
        MsgBox(strHelp)
    End Sub

    Private Sub LblLinkSMILES_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LblLinkSMILES.LinkClicked
        System.Diagnostics.Process.Start("https://pubchem.ncbi.nlm.nih.gov/")

    End Sub

    Private Sub BtnHENRY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHENRY.Click
        FrmHENRY.ShowDialog()
    End Sub

    Private Sub BtnRunOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRunOnly.Click
        RunModelsOnly()
    End Sub

    Private Sub Chkf3_DtD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chkf3_DtD.CheckedChanged
        ' The f3 text box is editable only while the check box is cleared.
        txtf3_DtD.Enabled = (Chkf3_DtD.Checked = False)
    End Sub

    Private Sub MenuInputLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuInputLib.Click
        Call FrmInputLib.Load_Form(dbase)
    End Sub

    Private Sub DgvInputs_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvInputs.CellValueChanged
        ' The data is marked as changed only when a chemical is selected and the grid has rows.
        ' Because the comparison uses "=", an empty CHEMNAME_P also counts as Nothing.
        If CHEMNAME_P = Nothing Or DgvInputs.Rows.Count = 0 Then
            blnChemDataChange = False
        Else
            blnChemDataChange = True
        End If
    End Sub

    Private Sub MenuDeleteChemical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDeleteChemical.Click
        If cbxChemname.SelectedIndex < 0 Then
            MsgBox("Select a chemical.")
            Exit Sub
        End If
        Dim iresult As MsgBoxResult = MsgBox("Delete the data entry for " & CHEMNAME_P & "?", MsgBoxStyle.YesNo)
        If iresult = MsgBoxResult.No Then Exit Sub

        Dim rs As DAO.Recordset
        ' The dynaset is scanned from the start, and only the first record whose CHEMNAME matches
        ' is deleted. If no record matches, the loop ends, the recordset is closed and nothing
        ' else changes.
        rs = dbase.OpenRecordset("chemprop", DAO.RecordsetTypeEnum.dbOpenDynaset)
        Do While Not rs.EOF() = True
            If rs.Fields("CHEMNAME").Value = CHEMNAME_P Then
                rs.Delete()
                ' After the deletion the recordset is closed, the current chemical is cleared, the
                ' chemical list is refreshed with no selection and the property grid is emptied,
                ' so the form no longer shows the deleted chemical.
                rs.Close()
                CHEMNAME_P = Nothing
                UpdateAIList(CHEMNAME_P)
                DgvInputs.Rows.Clear()
                Exit Sub
            End If
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub ChkRiceSeed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRiceSeed.CheckedChanged
        ' Seed treatment takes its date from the rice calendar, so the first-application day and
        ' month boxes are disabled while it is on.
        PanRiceSeed.Enabled = ChkRiceSeed.Checked
        MenuSeed.Enabled = ChkRiceSeed.Checked

        txtDD1stAPP.Enabled = Not ChkRiceSeed.Checked
        txtMM1stAPP.Enabled = Not ChkRiceSeed.Checked

        If ChkRiceSeed.Checked Then
            If Not IsNumeric(txtApps.Text) Then
                MsgBox("Specify the number of applications per year/season.")
                ' Unchecking here raises this handler again, which restores the enabled states
                ' before this call exits.
                ChkRiceSeed.Checked = False
                Exit Sub
            End If
            UseApps = CInt(txtApps.Text)
            ' Seed treatment allows at most one application. A larger count is rejected and the
            ' box is unchecked.
            If UseApps > 1 Then
                Dim strMessage As String
                strMessage = "Seed or seeding treatment for rice is modeled as one aggregated application. "
                strMessage = strMessage & "Please adjust the number of application to 1."
                MsgBox(strMessage)
                ChkRiceSeed.Checked = False
                Exit Sub
            Else
                MsgBox("Application date will be determined by the calendar in the [Rice] tab.")
            End If
        End If

    End Sub

    Private Sub MenuSeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSeed.Click
        ' The crop list is filled only when it is empty, so opening the dialog again does not add
        ' duplicate entries.
        If FrmSeedRateCalc.CbxRateUnit.SelectedIndex < 0 Then FrmSeedRateCalc.CbxRateUnit.SelectedIndex = 0
        If FrmSeedRateCalc.CbxCrop.Items.Count = 0 Then
            FrmSeedRateCalc.CbxCrop.Items.Add("<User defined by rate and depth>")
            FrmSeedRateCalc.CbxCrop.Items.Add("Corn")
            FrmSeedRateCalc.CbxCrop.Items.Add("Cotton")
            FrmSeedRateCalc.CbxCrop.Items.Add("Potato")
            FrmSeedRateCalc.CbxCrop.Items.Add("Rice")
            FrmSeedRateCalc.CbxCrop.Items.Add("Sorghum")
            FrmSeedRateCalc.CbxCrop.Items.Add("Soybean")
            FrmSeedRateCalc.CbxCrop.Items.Add("Sugar beets")
            FrmSeedRateCalc.CbxCrop.Items.Add("Wheat")
        End If

        FrmSeedRateCalc.ShowDialog()

    End Sub

    Private Sub ChkAdjust4Rain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkAppTiming.CheckedChanged
        TxtRainWindow.Enabled = ChkAppTiming.Checked
    End Sub

    Private Sub MenuBLM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBLM.Click
        FrmBLM.ShowDialog()
    End Sub

    Private Sub ChkDefault_DtD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDefault_DtD.CheckedChanged
        ' The group of default values is locked while the defaults are in use, and checking the
        ' box reloads them through DtD_SetDefault.
        GrpDefault_DtD.Enabled = (ChkDefault_DtD.Checked = False)
        If ChkDefault_DtD.Checked Then
            Call DtD_SetDefault()
        End If
    End Sub

    Private Sub MenuModel4EEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuModel4EEC.Click
        ' The handler acts only when the item ends up checked after the click. Unchecking it
        ' leaves strEECMA unchanged.
        If MenuModel4EEC.Checked = False Then Exit Sub
        Dim strPeriod, strPeriodPrevious As String
        strPeriodPrevious = strEECMA
        ' The previous period list is kept so it can be restored if the new input is rejected.
        ' When no list was set before, a default list is offered.
        If strPeriodPrevious = Nothing Then strPeriodPrevious = "1,4,21,60,365,-1"
        strPeriod = "Periods (days, as comma-separated values) for EEC moving averages " _
                    & "(365 for annual average and -1 for overall average):"
        strEECMA = InputBox(strPeriod, _
                            "PREM modeling for EEC", _
                            strPeriodPrevious, -1, -1)
        ' The entry is split on spaces and commas with empty parts dropped, so "1, 4,,21" gives
        ' three periods.
        Dim strArray(-1) As String
        Try
            strArray = strEECMA.Split(New Char() {" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
        Catch
            GoTo ErrorMsg
        End Try
        ' An empty result, which InputBox also returns when Cancel is pressed, skips this branch
        ' and falls through to ErrorMsg. That unchecks the item and restores the previous list.
        If strArray.Length = 0 Then
            'do nothing
        Else
            Dim bln1 As Boolean = False
            For Each strPeriod In strArray
                If Not IsNumeric(strPeriod) Then GoTo ErrorMsg
                ' CInt rounds each entry, so a fractional value such as "0.6" also counts as the
                ' 1-day period.
                If CInt(strPeriod) = 1 Then bln1 = True
            Next
            ' A 1-day period is always included. For example, "4,21" is stored as "1,4,21".
            If bln1 = False Then strEECMA = "1," & strEECMA
            Exit Sub
        End If
ErrorMsg:
        strPeriod = "Invalid input or Cancel button clicked." & vbCr & _
                    "Input comma-separated periods (days) and try again."
        MsgBox(strPeriod)
        MenuModel4EEC.Checked = False
        strEECMA = strPeriodPrevious
    End Sub

    Private Sub ChkShowLegend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkShowLegend.CheckedChanged
        ' Only the legend named "Legend1" is toggled, and only when the chart has at least one
        ' legend.
        If Chart1.Legends.Count < 1 Then
            'do nothing
        Else
            Chart1.Legends("Legend1").Enabled = ChkShowLegend.Checked
        End If
    End Sub

    Private Sub ChkSCNdwv4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSCNdwv4.CheckedChanged
        If ChkSCNdwv4.Checked Then
            ' Unchecking here raises this handler again. That nested call takes the Else branch
            ' and then recomputes DAYS and the use-pattern selection before this call continues.
            If CHEMNAME_P = Nothing Then
                MsgBox("Please select a pesticide for modeling with the new PWC scenarios.")
                ChkSCNdwv4.Checked = False
                blnSCNdwv4 = False
                Exit Sub
            End If
            blnSCNdwv4 = True
            ' Checking the box switches the use-pattern list to the usepattern_v4 table and the
            ' simulation span to 1961–2014.
            Call PopulateUsePatterns(CbxHPattern, "Select Name1, UsePattern from usepattern_v4 order by Name1")
            START_YEAR = 1961
            END_YEAR = 2014
            YEARS = 54
        Else
            ' The list and the 1961–1990 span are restored only when the flag shows the new
            ' scenarios were active, so an uncheck from the rejection above does not reload the
            ' list.
            If blnSCNdwv4 = True Then
                blnSCNdwv4 = False
                Call PopulateUsePatterns(CbxHPattern, Nothing)
                START_YEAR = 1961
                END_YEAR = 1990
                YEARS = 30
            End If
        End If
        ' The +1 makes the day count include both end dates. 1961–2014 gives 54×365 + 13 leap days
        ' = 19723, and 1961–1990 gives 30×365 + 7 = 10957.
        DAYS = CInt(DateDiff(DateInterval.Day, _
                             New Date(START_YEAR, 1, 1), _
                             New Date(END_YEAR, 12, 31)) + 1)

        BtnSiteCode.Visible = ChkSCNdwv4.Checked
        ' In Dev mode the entry matching the current UsePattern is reselected after the list has
        ' been reloaded.
        If strCompileMode = "Dev" Then
            Dim i As Integer
            For i = 0 To CbxHPattern.Items.Count - 1
                If Index2UsePattern(i) = UsePattern Then
                    CbxHPattern.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        ' When nothing is selected, the selection handler is called directly with Nothing
        ' arguments so that controls depending on the pattern are refreshed anyway.
        If CbxHPattern.SelectedIndex < 0 Then
            Call CbxHPattern_SelectedIndexChanged(Nothing, Nothing)
        End If

    End Sub

    Private Sub ChkRiceDepth1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRiceDepth1.CheckedChanged
        txtRiceDepth1.Enabled = ChkRiceDepth1.Checked
    End Sub

    Private Sub ChkBLM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBLM.CheckedChanged
        ' Degradate evaluation is unavailable while this option is on. Unchecking chkDegEval also
        ' clears lstDeg through its own handler.
        If ChkBLM.Checked Then
            chkDegEval.Enabled = False
            chkDegEval.Checked = False
        Else
            chkDegEval.Enabled = True
        End If
    End Sub

    Private Sub ObnAdvancedApplication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObnAdvAppl_Ag.CheckedChanged
        Me.TclAgMethod.SelectedTab = TpgAgMethodComplex
    End Sub

    Private Sub CbxRiceDrift_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbxRiceDrift.SelectedIndexChanged
        Dim iIndex As Integer = CbxRiceDrift.SelectedIndex
        If iIndex < 0 Then Exit Sub
        Dim iRice As Integer

        ' Index 11 is the user-defined entry, so its box is cleared and left editable. Every other
        ' index fills a fixed integer value that the user cannot edit. An index not listed keeps
        ' the initial 0.
        If iIndex = 11 Then
            TxtRiceDrift.Enabled = True
            TxtRiceDrift.Text = Nothing
        Else
            TxtRiceDrift.Enabled = False
            Select Case iIndex
                Case 0 : iRice = 0
                Case 1 : iRice = 404
                Case 2 : iRice = 941
                Case 3 : iRice = 927
                Case 4 : iRice = 404
                Case 5 : iRice = 300
                Case 6 : iRice = 214
                Case 7 : iRice = 941
                Case 8 : iRice = 566
                Case 9 : iRice = 559
                Case 10 : iRice = 343
            End Select

            TxtRiceDrift.Text = CStr(iRice)
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Tabs are chosen by the node's display text. Text that is not matched leaves the current
        ' tab unchanged.
        Select Case e.Node.Text
            Case "Chemistry"
                Me.TabControl2.SelectedTab = tpgChemistry
            Case "Application"
                Me.TabControl2.SelectedTab = tpgApplication
            Case "Agriculture"
                Me.TabControl2.SelectedTab = tpgAg
            Case "Rice"
                Me.TabControl2.SelectedTab = tpgRice
            Case "Urban"
                Me.TabControl2.SelectedTab = tpgUrban
            Case "Watershed"
                Me.TabControl2.SelectedTab = tpgWatershed
            Case "Plot"
                Me.TabControl2.SelectedTab = tpgPlot
            Case Else
        End Select
    End Sub

    Private Sub ChkCArice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCArice.CheckedChanged
        ' Checking the box replaces the flood and rice-calendar inputs with fixed values and locks
        ' both panels. Unchecking it unlocks them but keeps the values that were last filled.
        tlp_Flood.Enabled = (chkCArice.Checked = False)
        PanRice.Enabled = (chkCArice.Checked = False)
        If chkCArice.Checked Then
            txtRiceDepth1.Text = CStr(0.1016)
            txtRiceDepth2.Text = CStr(0.1016)
            ' The first depth box is unchecked, so its own handler disables txtRiceDepth1.
            ChkRiceDepth1.Checked = False

            txtMMflood.Text = CStr(5)
            txtDDflood.Text = CStr(3)
            txtMMseed.Text = CStr(5)
            txtDDseed.Text = CStr(13)
            txtMMdrain.Text = CStr(9)
            txtDDdrain.Text = CStr(25)
            txtMMemerg.Text = CStr(5)
            txtDDemerg.Text = CStr(23)
            txtMMmature.Text = CStr(9)
            txtDDmature.Text = CStr(25)
            txtMMharvest.Text = CStr(10)
            txtDDharvest.Text = CStr(9)

        Else
            'no need to change default inputs
        End If
    End Sub

    Private Sub ChkPRZMdefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPRZMdefault.CheckedChanged
        ' While the default option is on, the four inputs are set to fixed values and the group is
        ' locked. Unchecking it keeps those values but allows them to be edited.
        grpPRZMinputs.Enabled = Not chkPRZMdefault.Checked
        If chkPRZMdefault.Checked Then
            txtFEXTRC.Text = CStr(0.5)
            txtPLVKRT.Text = CStr(0)
            txtPLDKRT.Text = CStr(0)
            txtUPTKF.Text = CStr(0)
        Else
        End If
    End Sub

    Private Sub ChkUseInterval_YEAR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseInterval_YEAR.CheckedChanged
        txtUseInterval_YEAR.Enabled = chkUseInterval_YEAR.Checked
    End Sub

    ''' <summary>
    ''' Sets CAM from the CbxCAM2 index as follows: 0→1, 1→2, 2→4, 3→8, and 4, 5, 6→5. An index
    ''' outside 0–6 leaves CAM unchanged. When blnDefaultDrift is False, the drift choice is left as
    ''' the caller set it.
    ''' </summary>
    Private Sub SetCAM(ByVal blnDefaultDrift As Boolean)
        ' Every call first resets the depth box, the seed menu and the depth label, and the cases
        ' below change only what differs.
        txtDEPI.Enabled = True
        MenuSeed.Enabled = False
        LblDEPI.Text = "Incorporation depth (cm)"
        ' Drift gets index 1 whenever nothing is selected, even when blnDefaultDrift is False.
        If cbxDrift.SelectedIndex < 0 Then cbxDrift.SelectedIndex = 1
        Select Case CbxCAM2.SelectedIndex
            Case 0
                CAM = 1
                ' The first two methods use a fixed incorporation depth of 4 cm, which matches the
                ' 0~4 cm ranges described in the CAM help text, so the depth box is locked.
                txtDEPI.Text = "4"
                txtDEPI.Enabled = False
            Case 1
                CAM = 2
                txtDEPI.Text = "4"
                txtDEPI.Enabled = False
            Case 2
                CAM = 4
            Case 3
                CAM = 8
                LblDEPI.Text = "Injection depth (cm)"
                If blnDefaultDrift Then cbxDrift.SelectedIndex = 3
            Case 4
                CAM = 5
                LblDEPI.Text = "Injection depth (cm)"
                If blnDefaultDrift Then cbxDrift.SelectedIndex = 3
            Case 5
                CAM = 5
                LblDEPI.Text = "Seeding depth (cm)"
                If blnDefaultDrift Then cbxDrift.SelectedIndex = 3
            Case 6
                CAM = 5
                LblDEPI.Text = "Seeding depth (cm)"
                If blnDefaultDrift Then
                    cbxDrift.SelectedIndex = 4
                    ' The application efficiency and drift values here add up to 1 (0.9985 +
                    ' 0.0015).
                    txtAPPEFF.Text = "0.9985"
                    txtDRIFT.Text = "0.0015"
                End If
                MenuSeed.Enabled = True
        End Select
    End Sub

    Private Sub BtnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim strMessage As String
        ' An application method must be selected, and its display text is what the
        ' advanced-application form receives.
        If cbxApplicationMethod.SelectedIndex = -1 Then
            strMessage = "Please select a predefined application method." & vbCr & vbCr
            MsgBox(strMessage, MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim strMethod As String = cbxApplicationMethod.SelectedItem.ToString
        FrmAdvAppl_Ub.LoadForm(strMethod)
    End Sub

    Private Sub ObnCommericalIndustrial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles obnCommericalIndustrial.CheckedChanged
        ' The fraction boxes are cleared before the method selection is reset. Setting
        ' SelectedIndex to -1 raises the method handler, which clears the same boxes and exits
        ' early.
        txtftIMPby.Text = Nothing
        txtf1t.Text = Nothing
        txtf2t.Text = Nothing
        txtf3t.Text = Nothing
        txtf4t.Text = Nothing
        cbxApplicationMethod.SelectedIndex = -1

        ' When this option is checked, the extent and ready-to-use options are turned off and
        ' locked. Unchecking it does not unlock them.
        If obnCommericalIndustrial.Checked Then
            chkAppExtent.Checked = False
            chkAppExtent.Enabled = False
            ChkRTU.Checked = False
            ChkRTU.Enabled = False
            TxtRTUmass.Enabled = False
            TxtRTUmass.Text = Nothing
        End If


    End Sub

    Private Sub CbxApplicationMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxApplicationMethod.SelectedIndexChanged
        txtftIMPby.Text = Nothing
        txtf1t.Text = Nothing
        txtf2t.Text = Nothing
        txtf3t.Text = Nothing
        txtf4t.Text = Nothing

        If cbxApplicationMethod.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' Selecting the separator entry is undone by setting the index to -1. That raises this
        ' handler again, which stops at the -1 check.
        If cbxApplicationMethod.SelectedItem.ToString = "----------" Then
            cbxApplicationMethod.SelectedIndex = -1
            Exit Sub
        End If

        ' Only "Perimeter treatment" uses the ground and wall widths. Every other method zeroes
        ' and locks them.
        If cbxApplicationMethod.SelectedItem.ToString = "Perimeter treatment" Then
            LblWidth.Enabled = True
            txtWGround.Enabled = True
            txtWWall.Enabled = True
        Else
            LblWidth.Enabled = False
            txtWGround.Enabled = False
            txtWGround.Text = "0"
            txtWWall.Enabled = False
            txtWWall.Text = "0"
        End If

    End Sub

    Private Sub ChkDegEval_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDegEval.CheckedChanged
        ' The add and clear buttons follow the check box, and unchecking it also empties the
        ' degradate list.
        btnAddDeg.Enabled = chkDegEval.Checked
        btnClearDeg.Enabled = chkDegEval.Checked
        If chkDegEval.Checked = True Then
        Else
            lstDeg.Items.Clear()
        End If

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Checking the box turns on the VFS option and fills its preset inputs. Unchecking it
        ' leaves the values in place.
        If CheckBox2.Checked Then
            chkVFS.Checked = True
            obnVDD.Checked = True
            txtVL.Text = "68"
            txtMNGN.Text = "0.1"
            txtSLP.Text = "3"
            txtWB.Text = "0.5"
            txtchside.Text = "2.5"
        End If
    End Sub

    Private Sub MenuUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuUpdate.Click
        VersionControl()
    End Sub

End Class
