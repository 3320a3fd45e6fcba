' Event handlers on the main form react to option controls and menu items. Save menus pass a
' format tag to SaveToPWC, and checkboxes and option buttons enable, disable or clear the inputs
' that depend on them. Other handlers open dialogs or reload lists. Dialog handlers clear
' SysFun.blnDialogNormalClose before opening a form, and the import handler reads the flag
' afterward to tell a normal close from a cancel. Some handlers set other controls, such as ChkDry
' or ChkSDB, and in WinForms that raises those controls' own CheckedChanged handlers when the
' value actually changes.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "SWI Events"
    Private Sub MenuSaveSWI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSaveSWI.Click
        ' The "SWI" tag picks the output that SaveToPWC writes; MenuSavePWC200 uses the same
        ' routine with "PWC".
        SaveToPWC("SWI")
    End Sub

#End Region

#Region "Tabs:Inputs"

    Private Sub BtnSaveChemical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveChemical.Click
        DgvInputs_SaveData()
    End Sub

    '********************** ******************  ********************* ******************
    '                                 Land Application
    '********************** ******************  ********************* ******************
    
#Region "Receiving Water"
    Private Sub ObnWaterbody_Custom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObnWaterbody_Custom.CheckedChanged
        ' The scenario list and its edit button both follow the custom option, so they can be used
        ' only while it is selected.
        cbxReceivingWaterScenario.Enabled = ObnWaterbody_Custom.Checked
        btnEditReceivingWater.Enabled = ObnWaterbody_Custom.Checked
    End Sub
#End Region

    '********************** ******************  ********************* ******************
    '                               Control Panel: Method
    '********************** ******************  ********************* ******************
#Region "3: Method - Land Application"

#Region "3-1: - Type of Application"
    Private Sub ChkKdIMP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKdIMP.CheckedChanged
        txtKdIMP.Enabled = chkKdIMP.Checked
    End Sub
#End Region

#Region "3-2: - Urban Scenario"
    Private Sub ObnResidential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles obnResidential.CheckedChanged

        ' These fields and the method selection are cleared on every change of the option, whether
        ' it is checked or unchecked, so values from the previous scenario are not carried over.
        txtftIMPby.Text = Nothing
        txtf1t.Text = Nothing
        txtf2t.Text = Nothing
        txtf3t.Text = Nothing
        txtf4t.Text = Nothing
        cbxApplicationMethod.SelectedIndex = -1

        ' This only enables the three controls; clearing the option leaves them enabled.
        If obnResidential.Checked Then
            chkAppExtent.Enabled = True
            ChkRTU.Enabled = True
            TxtRTUmass.Enabled = True
        End If
    End Sub

    Private Sub Chk2CropCycle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk2CropCycle.CheckedChanged
        Txt2CropCycle.Enabled = Chk2CropCycle.Checked
    End Sub

    Private Sub ObnSimpleApplication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles obnSimpleApplication.CheckedChanged
        TclAgMethod.SelectedTab = TpgAgMethodSimple
    End Sub

#End Region

#Region "3-3: - Chemical Application Method (CAM)"
    Private Sub CbxCAM2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbxCAM2.SelectedIndexChanged
        SetCAM(True)
    End Sub

    Private Sub ChkChronic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkChronic.CheckedChanged
        GrpChronic.Enabled = ChkChronic.Checked
        ' Turning chronic off redraws the plot, while turning it on only enables the group and
        ' leaves the plot as it is.
        If Not ChkChronic.Checked Then Plot_Draw(1, 1, 1, 1)
    End Sub

    Private Sub ChkPRZM5Badjust_for_rain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPRZM5Badjust_for_rain.CheckedChanged
        ' The message is only a reminder; the box stays checked whether or not an interval has
        ' been entered.
        If ChkPRZM5Badjust_for_rain.Checked Then
            Dim Msg As String = "This options needs a minimum value of application interval. "
            Msg &= "Please specify it under the [Application] tab."
            MsgBox(Msg)
        End If
    End Sub

    Private Sub ChkSDB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSDB.CheckedChanged
        GrpSDB.Enabled = ChkSDB.Checked
    End Sub
#End Region

#Region "3-7: -Conceptual Evaluation"
    Private Sub ChkConEval_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkConEval.CheckedChanged

        ' When the box is unchecked, CmdText stays Nothing, and that is what PopulateUsePatterns
        ' receives.
        Dim CmdText As String = Nothing

        If ChkConEval.Checked Then

            ' The query renames Name2 to Name1, skips rows whose Name2 is null and sorts by
            ' UsePattern; the wider list makes room for these names.
            CmdText = "Select Name2 as Name1, UsePattern from usepattern " &
                      "where not isnull(Name2) order by UsePattern"

            cbxHPattern.Width = 450

        Else
            cbxHPattern.Width = 300

        End If

        ' The selection is cleared before repopulating so that no index from the old list is kept.
        cbxHPattern.SelectedIndex = -1
        PopulateUsePatterns(cbxHPattern, CmdText)
        ' The site code button is shown or hidden only in "Dev" compile mode; in other modes its
        ' visibility is left unchanged.
        If strCompileMode = "Dev" Then BtnSiteCode.Visible = ChkConEval.Checked

    End Sub
#End Region

#End Region

#End Region

#Region " Mitigation "

#Region "Sediment Basin"
    Private Sub BtnEditSedimentBasin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEditSedimentBasin.Click
        ' The flag is reset before the dialog opens, and this handler does not read it afterward.
        SysFun.blnDialogNormalClose = False
        FrmReceivingWater.LoadScenario(dbase, cbxSedimentBasinScenario.Text, cbxSedimentBasinScenario)
    End Sub
#End Region

#End Region

#Region " Tab Setup "

    '********************** ******************  ********************* ******************
    '                                  Menu Bar File->Setup
    '********************** ******************  ********************* ******************
#Region "Setup:"
    Private Sub ChkShowMitigation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkShowMitigation.CheckedChanged
        ' The tab is switched only when the box is checked; unchecking it leaves the current tab
        ' selected.
        If ChkShowMitigation.Checked Then TabControl2.SelectedTab = tpgMitigation
    End Sub

    Private Sub ChkGranular_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkGranular.CheckedChanged
        ' Granular and dry exclude each other: checking granular unchecks and locks dry, and
        ' unchecking granular unlocks dry without restoring its earlier value.
        If ChkGranular.Checked Then
            ChkDry.Enabled = False
            ChkDry.Checked = False
        Else
            ChkDry.Enabled = True
        End If
    End Sub

    Private Sub CbxSDBMod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbxSDBMod.SelectedIndexChanged
        ' Index 1 or 2 gives C:\SDB\temp_lambda_cures2009.PREM, and index 4 or 5 gives the 2007
        ' file. Any other index, including 0, 3 and -1, leaves only the folder path, which is
        ' still passed to Load_Project.
        Dim Project As String = "C:\SDB\"

        Select Case CbxSDBMod.SelectedIndex

            Case 1, 2
                Project &= "temp_lambda_cures2009.PREM"
            Case 4, 5
                Project &= "temp_lambda_cures2007.PREM"
        End Select

        Load_Project(Project, False)
        ' Checking ChkSDB raises ChkSDB_CheckedChanged, which enables GrpSDB; if the box is
        ' already checked, no event fires.
        ChkSDB.Checked = True

    End Sub

    Private Sub BtnSitecode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSiteCode.Click
        FrmSiteCode.LoadForm(DatabasePathName)
    End Sub

#End Region

    '********************** ******************  ********************* ******************
    '                                   Menu Bar Edit
    '********************** ******************  ********************* ******************
#Region "Edit"

    Private Sub MenuImportAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuImportAI.Click
        ' The flag is cleared first, so the AI list is refreshed with CHEMNAME_P only when it is
        ' true after the dialog returns; otherwise a cancel message is shown.
        SysFun.blnDialogNormalClose = False
        FrmImportAI.LoadForm(dbase)
        If SysFun.blnDialogNormalClose Then
            UpdateAIList(CHEMNAME_P)
        Else
            MsgBox("Cancelled by user.")
        End If
    End Sub
#End Region

#End Region

#Region " Tab Output "

    '********************** ******************  ********************* ******************
    '                                  Menu Bar File->Output
    '********************** ******************  ********************* ******************
#Region "File->Save Output"

    Private Sub MenuSavePWC200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSavePWC200.Click
        SaveToPWC("PWC")
    End Sub
#End Region

#End Region

#Region "Land Application Link labels"
    Private Sub LlbAPPEFF_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LlbAPPEFF.LinkClicked
        ' This shows the usual application efficiency values as help text.
        Dim Msg As String = "0.99 for ground or air-blast applications and 0.95 for aerial applications, "
        Msg &= "unless estimated by other models."
        MsgBox(Msg)
    End Sub
#End Region

End Class
