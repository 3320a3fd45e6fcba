' Restores a saved evaluation from a .PREM project file into the form's controls, alongside a few
' small control handlers. The Load menu item asks for a file and passes it to Load_Project.
' Load_Project reads the file line by line: each line in square brackets starts a section, and the
' value lines after it are read in a fixed order for that section. Setting check boxes during a
' load raises their CheckedChanged handlers, including the two here that enable the matching text
' boxes. strModelStatus reads "Loading" while the file is being read and "Normal" after a
' completed load.
Option Explicit On

Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps txtModifyPTA editable only while chkModifyPTA is ticked. The [Options] section of
    ''' Load_Project sets this box, so this handler also runs during a load.
    ''' </summary>
    Private Sub ChkModifyPCA_CheckedChanged(sender As Object, e As EventArgs) Handles chkModifyPTA.CheckedChanged
        Me.txtModifyPTA.Enabled = chkModifyPTA.Checked
    End Sub

    ''' <summary>
    ''' Keeps txtKD editable only while chkKD is ticked. Load_Project sets chkKD before it fills
    ''' txtKD.
    ''' </summary>
    Private Sub ChkKD_CheckedChanged(sender As Object, e As EventArgs) Handles chkKD.CheckedChanged
        Me.txtKD.Enabled = chkKD.Checked
    End Sub


    Private Sub RateCalculatorToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RateCalculatorToolStripMenuItem1.Click
        ' Opens RegEva_ratecal as a modal dialog, so the main form waits until it closes.
        RegEva_ratecal.ShowDialog()
    End Sub
    ''' <summary>
    ''' Lets the user pick a .PREM file, loads it, then selects the first tree node.
    ''' </summary>
    Private Sub LoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadToolStripMenuItem.Click
        Dim opnfile As New OpenFileDialog With {
            .Filter = "PREM project file|*.PREM",
            .Title = "Load input parameters for the current evaluation"
        }
        opnfile.ShowDialog()
        ' Cancelling the dialog leaves FileName empty, so nothing is loaded.
        If opnfile.FileName = "" Then Exit Sub

        Load_Project(opnfile.FileName)
        TreeView1.SelectedNode = TreeView1.Nodes(0)
    End Sub
    ''' <summary>
    ''' Fills the form from a project file, one section at a time. Every value line contributes only
    ''' its first tab-separated field, so text after a tab is ignored. Sections are recognised
    ''' wherever they appear in the file. Each section must hold exactly the lines its branch reads,
    ''' because nothing resynchronises on the next header. blnPopup controls whether a summary
    ''' message appears after loading.
    ''' </summary>
    Private Sub Load_Project(InputFile As String, Optional ByVal blnPopup As Boolean = True)
        strModelStatus = "Loading"
        Dim fileReader, msgtx As String
        Dim dateupdated As String = Nothing
        Dim strDesc As String = Nothing
        Dim strVersion, strChem As String
        strChem = Nothing
        strVersion = Nothing

        ' The reader is opened outside the Try block, so a file that cannot be opened raises an
        ' error before strModelStatus goes back to "Normal".
        Dim objreader As New StreamReader(InputFile)
        Try
        Do While Not objreader.EndOfStream
            fileReader = objreader.ReadLine()
            If fileReader = "[Description]" Then
                strDesc = objreader.ReadLine()
            ElseIf fileReader = "[Date/time updated]" Then
                dateupdated = objreader.ReadLine()
            ElseIf fileReader = "[PREM version]" Then
                strVersion = objreader.ReadLine()
                ' Both version strings are converted to Single and compared as numbers. A file
                ' saved with a lower version still loads; the user is only warned.
                If CSng(strVersion) < CSng(Version) Then
                    msgtx = "The evaluation to be loaded is saved with an early version of PREM." & vbCr
                    msgtx = msgtx & "Please check the input parameters after loading."
                    MsgBox(msgtx)
                End If
            ElseIf fileReader = "[Chemical]" Then
                strChem = objreader.ReadLine()
                Dim i As Integer
                ' After Exit For, i keeps the matching index. When there is no match, i ends at
                ' Count; for example, with 3 items i becomes 3.
                For i = 0 To cbxChemname.Items.Count - 1
                    If String.Equals(strChem, cbxChemname.Items.Item(i).ToString, StringComparison.OrdinalIgnoreCase) Then
                        cbxChemname.SelectedIndex = i
                        Exit For
                    End If
                Next
                ' With no matching chemical, the load stops early. The reader is closed, the
                ' status is reset, and no summary message is shown.
                If i >= cbxChemname.Items.Count Then
                    msgtx = "The evaluation to be loaded requires data for " & strChem & vbCr
                    msgtx = msgtx & "Please prepare modeling input data for this chemical."
                    MsgBox(msgtx)
                    objreader.Close()
                    strModelStatus = "Normal"
                    Exit Sub
                End If
            ElseIf fileReader = "[Scenario]" Then
                fileReader = objreader.ReadLine()
                ' The use pattern is the first field of the scenario line.
                UsePattern = fileReader.Split(vbTab)(0)
                'PRZM scenario
                If fileReader.Substring(fileReader.Length - 7, 7) = "(dw_v4)" Then
                    ChkSCNdwv4.Checked = True
                Else
                    ChkSCNdwv4.Checked = False
                End If
                Dim MaxIndex As Integer = Index2UsePattern.GetUpperBound(0)
                Dim Index As Integer
                For Index = 0 To MaxIndex
                    If Index2UsePattern(Index) = UsePattern Then Exit For
                Next
                ' An Index past MaxIndex means no match was found. ChkConEval is then ticked and
                ' the search runs again. The upper bound is read again so the second search sees
                ' Index2UsePattern as it stands after that change.
                If Index > MaxIndex Then
                    ChkConEval.Checked = True
                    MaxIndex = Index2UsePattern.GetUpperBound(0)
                    For Index = 0 To MaxIndex
                        If Index2UsePattern(Index) = UsePattern Then Exit For
                    Next
                End If
                Me.cbxHPattern.SelectedIndex = Index
                ' Use pattern 1 ends the whole read loop, so any sections after [Scenario] are
                ' skipped.
                If UsePattern = 1 Then Exit Do
                fileReader = objreader.ReadLine().Split(vbTab)(0)
                ' -2 and -1 pick the two fixed waterbodies. Any other value of 0 or more is used
                ' as the index into cbxReceivingWaterScenario.
                Select Case fileReader
                    Case "-2"
                        ObnWaterbody_ERA.Checked = True
                    Case "-1"
                        ObnWaterbody_DWA.Checked = True
                    Case Is >= 0
                        ObnWaterbody_Custom.Checked = True
                        cbxReceivingWaterScenario.SelectedIndex = CInt(fileReader)
                End Select
            ElseIf fileReader = "[Label]" Then
                fileReader = objreader.ReadLine().Split(vbTab)(0)
                ' "Individual" describes each application separately: a count n, the day and month
                ' of the first application, then six lines per application. For example, n = 2
                ' reads 12 table lines.
                If fileReader = "Individual" Then
                    ObnAdvAppl_Ag.Checked = True
                    Dim n As Integer = objreader.ReadLine().Split(vbTab)(0)
                    txtDD1stAPP.Text = objreader.ReadLine().Split(vbTab)(0)
                    txtMM1stAPP.Text = objreader.ReadLine().Split(vbTab)(0)
                    TxtApps2.Text = n
                    Dim j As Integer
                    dgvApps.Rows.Clear()
                    For i As Integer = 1 To n
                        dgvApps.Rows.Add()
                        For j = 0 To 5
                            dgvApps.Rows(i - 1).Cells(j).Value = objreader.ReadLine().Split(vbTab)(0)
                        Next
                    Next
                Else
                    obnSimpleApplication.Checked = True
                    ' For use pattern 20, the first field is an index into CbxUsePattern_DtD, not
                    ' a method name.
                    If UsePattern = 20 Then
                        CbxUsePattern_DtD.SelectedIndex = fileReader
                        TxtLabelRate_DtD.Text = objreader.ReadLine().Split(vbTab)(0)
                        TxtInterval_DtD.Text = objreader.ReadLine().Split(vbTab)(0)
                        TxtWashoff_DtD.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtf1_DtD.Text = objreader.ReadLine().Split(vbTab)(0)
                        fileReader = objreader.ReadLine().Split(vbTab)(0)
                        ' A negative f3 ticks Chkf3_DtD and leaves txtf3_DtD unchanged. Zero or
                        ' above clears the box and stores the value.
                        If fileReader < 0 Then
                            Chkf3_DtD.Checked = True
                        Else
                            Chkf3_DtD.Checked = False
                            txtf3_DtD.Text = fileReader
                        End If
                        fileReader = objreader.ReadLine().Split(vbTab)(0)
                        ' An RTU mass line follows only when the RTU flag is negative. Otherwise
                        ' no extra line is read.
                        If fileReader < 0 Then
                            ChkDtD_RTU.Checked = True
                            TxtDtD_RTUmass.Text = objreader.ReadLine().Split(vbTab)(0)
                        Else
                            ChkDtD_RTU.Checked = False
                        End If
                    Else
                        ' A "Rate" line is followed by a rate. Any other word means the next line
                        ' is a use concentration. After that come the interval, the number of
                        ' applications, and the day and month of the first application.
                        If fileReader = "Rate" Then
                            obnUseRate.Checked = True
                            txtSingleRate.Text = objreader.ReadLine().Split(vbTab)(0)
                        Else
                            obnUseConc.Checked = True
                            txtUseConc.Text = objreader.ReadLine().Split(vbTab)(0)
                        End If
                        txtInterval.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtApps.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtDD1stAPP.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtMM1stAPP.Text = objreader.ReadLine().Split(vbTab)(0)
                    End If
                End If
            ElseIf fileReader = "[Degradates]" Then
                lstDeg.Items.Clear()
                chkDegEval.Checked = False
                ' nDeg gives the count of degradate lines that follow. Those lines are added
                ' whole, without splitting on tabs. A count of 0 leaves the list empty and
                ' chkDegEval cleared.
                nDeg = objreader.ReadLine().Split(vbTab)(0)
                If nDeg > 0 Then chkDegEval.Checked = True
                For i As Integer = 1 To nDeg
                    lstDeg.Items.Add(objreader.ReadLine())
                Next
            Else
                ' The remaining sections are tested one after another against the current line.
                If fileReader = "[Urban]" Then
                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    If fileReader = "Residential" Then obnResidential.Checked = True
                    If fileReader = "Commercial/industrial" Then obnCommericalIndustrial.Checked = True
                    ' These three lines are read only to move past them; their values are not
                    ' used.
                    objreader.ReadLine() 'Pest column
                    objreader.ReadLine() 'Bypass column
                    objreader.ReadLine() 'Impervious fraction
                    ' The stored flags are integers. Any nonzero value ticks the box.
                    chkAppExtent.Checked = CInt(objreader.ReadLine().Split(vbTab)(0))
                    txtf1t.Text = objreader.ReadLine().Split(vbTab)(0)
                    txtf2t.Text = objreader.ReadLine().Split(vbTab)(0)
                    txtf3t.Text = objreader.ReadLine().Split(vbTab)(0)
                    txtf4t.Text = objreader.ReadLine().Split(vbTab)(0)
                    txtftIMPby.Text = objreader.ReadLine().Split(vbTab)(0)
                    chkKdIMP.Checked = CInt(objreader.ReadLine().Split(vbTab)(0))
                    txtKdIMP.Text = objreader.ReadLine().Split(vbTab)(0)
                End If

                If fileReader = "[Rice]" Then
                    txtHolding.Text = objreader.ReadLine().Split(vbTab)(0)
                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    ' "NA" leaves the current drift text as it is.
                    If Not fileReader = "NA" Then TxtRiceDrift.Text = fileReader
                    chkCArice.Checked = CInt(objreader.ReadLine().Split(vbTab)(0))
                    ' The flooding and crop-stage dates are stored only when chkCArice was saved
                    ' unticked. When it is ticked, none of the 15 lines are read.
                    If chkCArice.Checked = False Then
                        txtMMflood.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtDDflood.Text = objreader.ReadLine().Split(vbTab)(0)
                        fileReader = objreader.ReadLine().Split(vbTab)(0)
                        ' In this single-line If, both statements after Else belong to the Else
                        ' branch. "NA" clears ChkRiceDepth1; any other value fills the depth and
                        ' ticks the box.
                        If fileReader = "NA" Then ChkRiceDepth1.Checked = False Else txtRiceDepth1.Text = fileReader : ChkRiceDepth1.Checked = True
                        txtMMseed.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtDDseed.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtRiceDepth2.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtMMdrain.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtDDdrain.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtMMemerg.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtDDemerg.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtMMmature.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtDDmature.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtMMharvest.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtDDharvest.Text = objreader.ReadLine().Split(vbTab)(0)
                    End If
                End If

                If fileReader = "[Crop]" Then
                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    CbxCAM2.SelectedIndex = fileReader
                    txtDEPI.Text = objreader.ReadLine().Split(vbTab)(0)
                    Dim iDrift As Integer = objreader.ReadLine().Split(vbTab)(0)
                    cbxDrift.SelectedIndex = iDrift
                    ' Drift option 4 supplies its own efficiency and drift values. For any other
                    ' option, both lines are still read and dropped so the next line is aligned.
                    If iDrift = 4 Then
                        txtAPPEFF.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtDRIFT.Text = objreader.ReadLine().Split(vbTab)(0)
                    Else
                        objreader.ReadLine()
                        objreader.ReadLine()
                    End If
                    chkPRZMdefault.Checked = CInt(objreader.ReadLine().Split(vbTab)(0))
                    ' Four PRZM parameter lines are present only when the default box was saved
                    ' unticked.
                    If chkPRZMdefault.Checked Then
                    Else
                        txtFEXTRC.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtPLVKRT.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtPLDKRT.Text = objreader.ReadLine().Split(vbTab)(0)
                        txtUPTKF.Text = objreader.ReadLine().Split(vbTab)(0)
                    End If
                End If

                If fileReader = "[Options]" Then
                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    chkKD.Checked = CInt(fileReader)
                    ' The Kd value line exists only when the flag is nonzero.
                    If chkKD.Checked Then txtKD.Text = objreader.ReadLine().Split(vbTab)(0)
                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    ChkBLM.Checked = CInt(fileReader)
                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    ' Each of these five values works the same way. A nonzero sign ticks the box,
                    ' and only a positive value is copied into the text. For example, "-1" ticks
                    ' the box and leaves the text as is, "0" clears the box, and "3" ticks it and
                    ' writes "3".
                    ChkAppTiming.Checked = Math.Sign(CSng(fileReader)) <> 0
                    If CDbl(fileReader) > 0 Then TxtRainWindow.Text = fileReader

                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    chkModifyPTA.Checked = Math.Sign(CSng(fileReader)) <> 0
                    If CDbl(fileReader) > 0 Then txtModifyPTA.Text = fileReader

                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    Chk2CropCycle.Checked = Math.Sign(CSng(fileReader)) <> 0
                    If CDbl(fileReader) > 0 Then Txt2CropCycle.Text = fileReader

                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    chkUseInterval_YEAR.Checked = Math.Sign(CSng(fileReader)) <> 0
                    If CDbl(fileReader) > 0 Then txtUseInterval_YEAR.Text = fileReader

                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    chkVFS.Checked = Math.Sign(CSng(fileReader)) <> 0
                    If CDbl(fileReader) > 0 Then txtVL.Text = fileReader
                End If

                If fileReader = "[Additional Properties]" Then
                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    ' "NA" marks a property that was not given, so the field is cleared.
                    If fileReader = "NA" Then
                        TxtSMILES.Text = Nothing
                    Else
                        TxtSMILES.Text = fileReader
                    End If

                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    If fileReader = "NA" Then
                        TxtHENRY.Text = Nothing
                    Else
                        TxtHENRY.Text = fileReader
                    End If

                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    If fileReader = "NA" Then
                        TxtHEATHenry.Text = Nothing
                    Else
                        TxtHEATHenry.Text = fileReader
                    End If

                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    If fileReader = "NA" Then
                        TxtDENSITY.Text = Nothing
                    Else
                        TxtDENSITY.Text = fileReader
                    End If

                    fileReader = objreader.ReadLine().Split(vbTab)(0)
                    If fileReader = "NA" Then
                        TxtLogKow.Text = Nothing
                    Else
                        TxtLogKow.Text = fileReader
                    End If
                End If
            End If
        Loop
        Finally
            ' The reader is closed even when a conversion or read fails, and the exception still
            ' propagates to the caller.
            objreader.Close()
        End Try
        ' The summary shows the description, chemical and save date collected from their sections.
        ' Any section missing from the file shows as blank.
        If blnPopup Then
            msgtx = "The following evaluation has been loaded successfully:" & vbCr & vbCr
            msgtx = msgtx & "[Description] " & strDesc & vbCr
            msgtx = msgtx & "[Active ingredient] " & strChem & vbCr
            msgtx = msgtx & "[Date saved] " & dateupdated
            MsgBox(msgtx)
        End If
        ' This line is reached only when the whole read finishes, or when use pattern 1 ends the
        ' loop early.
        strModelStatus = "Normal"
    End Sub

End Class
