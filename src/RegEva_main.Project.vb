' Saves and restores an evaluation's inputs as a line-based .PREM project file, and also handles
' the chemical picker and form shutdown. The save handler writes bracketed section headers. Each
' header is followed by value lines that end with a tab and an apostrophe remark. The load handler
' walks the file header by header and keeps only the text before the first tab, so both sides must
' use the same number of lines in the same order. Selecting the stored chemical during load raises
' the chemical combo's change handler, which refreshes that chemical's data through the shared
' dbase connection, closed when the form closes.
Option Explicit On
Imports System.IO
Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the file line by line; a line that matches no known header is skipped, and each
    ''' header's branch consumes exactly the value lines that SaveToolStripMenuItem_Click writes
    ''' after that header.
    ''' </summary>
    Private Sub LoadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadToolStripMenuItem.Click
        Dim ReadInFile As OpenFileDialog = New OpenFileDialog
        ReadInFile.Filter = "PREM project file|*.PREM"
        ReadInFile.Title = "Load input parameters for the current evaluation"
        ReadInFile.ShowDialog()
        ' A cancelled dialog leaves FileName empty, so nothing is read and strModelStatus is left
        ' as it was.
        If ReadInFile.FileName = "" Then Exit Sub

        ' strModelStatus stays "Loading" while controls are set from the file and is put back to
        ' "Normal" both on the missing-chemical abort and at the normal end.
        strModelStatus = "Loading"

        Dim trreader As System.IO.StreamReader
        trreader = New System.IO.StreamReader(ReadInFile.FileName)
        Dim strline As String
        Dim strDesc As String = Nothing, strDateTime As String, strChem As String = Nothing
        Dim strPREMver As String
        strDateTime = Nothing
        Do While Not trreader.EndOfStream
            strline = trreader.ReadLine
            If strline = "[Description]" Then
                strDesc = trreader.ReadLine
                ElseIf strline = "[Date/time updated]" Then
                    strDateTime = trreader.ReadLine
                ElseIf strline = "[PREM version]" Then
                    strPREMver = trreader.ReadLine
                    ' Versions are compared as numbers through CSng, so any difference, older or
                    ' newer, only shows this warning and loading continues.
                    If CSng(strPREMver) <> CSng(Version) Then
                        strline = "The evaluation to be loaded is saved with an early version of PREM." & Chr(13)
                        strline = strline & "Please check the input parameters after loading."
                        MsgBox(strline)
                    End If
                ElseIf strline = "[Chemical]" Then
                    strChem = trreader.ReadLine
                    Dim J As Integer
                    ' If no item matches, the For loop finishes with J equal to Items.Count; e.g.
                    ' with 3 items J ends at 3, which the check below treats as a missing
                    ' chemical.
                    For J = 0 To cbxChemname.Items.Count - 1
                        If strChem = cbxChemname.Items.Item(J).ToString Then
                            ' Setting SelectedIndex raises cbxChemname_SelectedIndexChanged when
                            ' the index changes, which sets CHEMNAME_P and reloads the chemical's
                            ' data before the rest of the file is applied.
                            cbxChemname.SelectedIndex = J
                            Exit For
                        End If
                    Next
                    If J >= cbxChemname.Items.Count Then
                        strline = "The evaluation to be loaded requires data for " & strChem & "" & Chr(13)
                        strline = strline & "Please prepare modeling input data for this chemical."
                        MsgBox(strline)
                        ' The reader is closed and the status restored here because Exit Sub skips
                        ' the cleanup at the end of the method.
                        trreader.Close() : trreader = Nothing
                        strModelStatus = "Normal"
                        Exit Sub
                    End If
                ElseIf strline = "[Scenario]" Then
                    strline = trreader.ReadLine
                    ' A Low file has nothing after this value, so Exit Do ends reading; a High
                    ' file continues with the use pattern and receiving water indexes.
                    If strline = "Low" Then
                        obxMPattern.Checked = True
                        Exit Do
                    Else
                        obxHPattern.Checked = True
                    ' Saved indexes are positions in cbxHPattern, which PopulateUsePatterns fills
                    ' in UsePattern order; an index outside the item range makes the SelectedIndex
                    ' assignment throw.
                    cbxHPattern.SelectedIndex = CInt(trreader.ReadLine.Split(vbTab)(0))
                    ' Restores the receiving water scenario index written after the use pattern,
                    ' so the loop's next read lands on the [Label] header.
                    cbxReceivingWaterScenario.SelectedIndex = CInt(trreader.ReadLine.Split(vbTab)(0))
                    End If
                ElseIf strline = "[Label]" Then
                    ' Only the text before the first tab is kept, because each saved value line
                    ' ends with a tab and an apostrophe remark.
                    strline = trreader.ReadLine.Split(vbTab)(0)
                    ' Individual mode reads the count, the first-application day and month, then
                    ' seven lines per application for grid cells 0 to 6; e.g. 2 applications take
                    ' 3 + 14 = 17 lines.
                    If strline = "Individual" Then
                        frmAdvAppl_Ag.chkApps.Checked = True
                        Dim lngNumApps As Integer, strDD1stAPP As String, strMM1stAPP As String
                        lngNumApps = CInt(trreader.ReadLine.Split(vbTab)(0))
                        strDD1stAPP = trreader.ReadLine.Split(vbTab)(0) : txtDD1stAPP.Text = strDD1stAPP
                        strMM1stAPP = trreader.ReadLine.Split(vbTab)(0) : txtMM1stAPP.Text = strMM1stAPP
                        frmAdvAppl_Ag.txtApps.Text = CStr(lngNumApps)
                        ' Rows are cleared first so the grid ends with exactly lngNumApps rows
                        ' instead of adding to earlier ones.
                        frmAdvAppl_Ag.dgvApps.Rows.Clear()
                        For I As Integer = 1 To lngNumApps
                            frmAdvAppl_Ag.dgvApps.Rows.Add()
                            With frmAdvAppl_Ag.dgvApps
                                For J As Integer = 0 To 6
                                    .Rows(I - 1).Cells(J).Value = trreader.ReadLine.Split(vbTab)(0)
                                Next J
                            End With
                        Next I
                    Else
                        frmAdvAppl_Ag.chkApps.Checked = False
                        ' Any mode other than Rate, including the Conc value the save writes, is
                        ' restored as a target concentration.
                        If strline = "Rate" Then
                            obnUseRate.Checked = True : txtSingleRate.Text = trreader.ReadLine.Split(vbTab)(0)
                        Else
                            obnUseConc.Checked = True : txtUseConc.Text = trreader.ReadLine.Split(vbTab)(0)
                        End If
                        txtInterval.Text = trreader.ReadLine.Split(vbTab)(0)
                        txtApps.Text = trreader.ReadLine.Split(vbTab)(0)
                        txtDD1stAPP.Text = trreader.ReadLine.Split(vbTab)(0)
                        txtMM1stAPP.Text = trreader.ReadLine.Split(vbTab)(0)
                        strline = trreader.ReadLine.Split(vbTab)(0)
                        ' The application method is stored as a combo index, not as its text.
                        cbxDrift.SelectedIndex = CInt(strline)
                        txtAPPEFF.Text = trreader.ReadLine.Split(vbTab)(0)
                        txtDRIFT.Text = trreader.ReadLine.Split(vbTab)(0)
                    End If
                ElseIf strline = "[Degradates]" Then
                    lstDeg.Items.Clear()
                    chkDegEval.Checked = False
                    ' nDeg is shared state; a count of zero leaves chkDegEval unchecked and reads
                    ' no names.
                    nDeg = CInt(trreader.ReadLine.Split(vbTab)(0))
                    If nDeg > 0 Then chkDegEval.Checked = True
                    For I As Integer = 1 To nDeg
                        ' Degradate names are read as whole lines with no tab split, matching the
                        ' save, which writes list items without a remark.
                        lstDeg.Items.Add(trreader.ReadLine)
                    Next
                Else
                    ' Urban, Rice and Crop are tested in turn on strline; the Urban block
                    ' reassigns strline to the landscape setting, which never equals a later
                    ' header, so at most one block runs per header.
                    If strline = "[Urban]" Then
                        strline = trreader.ReadLine.Split(vbTab)(0)
                        If strline = "Residential" Then frmUrbanModule.obnResidential.Checked = True
                        If strline = "Commercial/industrial" Then frmUrbanModule.obnCommericalIndustrial.Checked = True
                        frmUrbanModule.cbxApplicationMethod.SelectedIndex = CInt(trreader.ReadLine.Split(vbTab)(0))
                        ' Band widths are always present (the save writes 0 when not
                        ' band-spraying), so this section has a fixed line count.
                        frmUrbanModule.txtWGround.Text = trreader.ReadLine.Split(vbTab)(0)
                        frmUrbanModule.txtWWall.Text = trreader.ReadLine.Split(vbTab)(0)
                        ' A nonzero stored value converts to True, so the -1 the save writes for a
                        ' checked box restores it as checked.
                        frmUrbanModule.chkAppExtent.Checked = CInt(trreader.ReadLine.Split(vbTab)(0))
                        frmUrbanModule.txtf1t_adj.Text = trreader.ReadLine.Split(vbTab)(0)
                        frmUrbanModule.txtf2t_adj.Text = trreader.ReadLine.Split(vbTab)(0)
                        frmUrbanModule.txtf3t_adj.Text = trreader.ReadLine.Split(vbTab)(0)
                        frmUrbanModule.txtf4t_adj.Text = trreader.ReadLine.Split(vbTab)(0)
                        frmUrbanModule.txtftIMPby_adj.Text = trreader.ReadLine.Split(vbTab)(0)
                        frmUrbanModule.chkKdIMP.Checked = CInt(trreader.ReadLine.Split(vbTab)(0))
                        frmUrbanModule.txtKdIMP.Text = trreader.ReadLine.Split(vbTab)(0)
                    End If
                    If strline = "[Rice]" Then
                        txtHolding.Text = trreader.ReadLine.Split(vbTab)(0)
                        ricePara.chkCArice.Checked = CInt(trreader.ReadLine.Split(vbTab)(0))
                        ' The twelve custom rice lines exist only when the default-data box was
                        ' unchecked at save time (stored as 0), so the restored state must be
                        ' tested before reading them.
                        If ricePara.chkCArice.Checked = False Then
                            ricePara.txtMMflood.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtDDflood.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtWaterDepth.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtMMdrain.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtDDdrain.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtMMseed.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtDDseed.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtMMmature.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtDDmature.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtCoverage.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtMMharvest.Text = trreader.ReadLine.Split(vbTab)(0)
                            ricePara.txtDDharvest.Text = trreader.ReadLine.Split(vbTab)(0)
                        End If
                    End If
                    If strline = "[Crop]" Then
                        strline = trreader.ReadLine.Split(vbTab)(0)
                        agpara.cbxCAM.SelectedIndex = CInt(strline)
                        agpara.txtDEPI.Text = trreader.ReadLine.Split(vbTab)(0)
                        agpara.txtTBAND.Text = trreader.ReadLine.Split(vbTab)(0)
                        agpara.chkPRZMdefault.Checked = CInt(trreader.ReadLine.Split(vbTab)(0))
                        ' Same rule as rice: the five crop parameters follow only when the stored
                        ' default flag is 0.
                        If agpara.chkPRZMdefault.Checked = False Then
                            agpara.txtFEXTRC.Text = trreader.ReadLine.Split(vbTab)(0)
                            agpara.txtPLVKRT.Text = trreader.ReadLine.Split(vbTab)(0)
                            agpara.txtPLDKRT.Text = trreader.ReadLine.Split(vbTab)(0)
                            agpara.txtUPTKF.Text = trreader.ReadLine.Split(vbTab)(0)
                            agpara.txtIPSCND.Text = trreader.ReadLine.Split(vbTab)(0)
                        End If
                    End If
                End If
        Loop        'until end of file
        trreader.Close() : trreader = Nothing

        ' A header missing from the file leaves its part of this summary blank.
        strline = "The following evaluation has been loaded successfully:" & Chr(13) & Chr(13)
        strline = strline & "[Description] " & strDesc & Chr(13)
        strline = strline & "[Active ingredient] " & strChem & Chr(13)
        strline = strline & "[Date saved] " & strDateTime
        MsgBox(strline)

       strModelStatus = "Normal"
    End Sub

    ''' <summary>
    ''' Writes the form's inputs in the fixed section order the load handler expects; the remark
    ''' after each tab is discarded on load.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        Dim ErrorHandle As Integer = PREM_ErrorHandle()
        ' PREM_ErrorHandle returning -1 cancels the save before any dialog is shown.
        If ErrorHandle = -1 Then Exit Sub
        Dim StoreFile As SaveFileDialog = New SaveFileDialog
        StoreFile.Filter = "PREM project file|*.PREM"
        StoreFile.Title = "Save input parameters for the current evaluation"
        StoreFile.ShowDialog()
        If StoreFile.FileName = "" Then Exit Sub

        Dim trWriter As StreamWriter
        ' False overwrites an existing file instead of appending to it.
        trWriter = New StreamWriter(StoreFile.FileName, False)
        ' InputBox returns an empty string on Cancel, which is saved as an empty description.
        Dim strline As String = InputBox("Short descriptions for the current evaluation:")
        trWriter.WriteLine("[Description]") : trWriter.WriteLine(strline)
        trWriter.WriteLine("[Date/time updated]") : trWriter.WriteLine(Now.ToString)
        trWriter.WriteLine("[PREM version]") : trWriter.WriteLine(Version)
        ' CHEMNAME_P is saved rather than the combo text, and loading matches it against the
        ' cbxChemname items.
        trWriter.WriteLine("[Chemical]") : trWriter.WriteLine(CHEMNAME_P)
        trWriter.WriteLine("[Scenario]")
        ' Only a High scenario writes further sections; a Low file ends after this line, matching
        ' the Exit Do in loading.
        If obxHPattern.Checked = False Then
            trWriter.WriteLine("Low")
        Else
            trWriter.WriteLine("High")
            trWriter.WriteLine(CStr(cbxHPattern.SelectedIndex) + Chr(9) + "'use pattern")
            trWriter.WriteLine(CStr(cbxReceivingWaterScenario.SelectedIndex) + Chr(9) + "'VVWM scenario")

            Dim J As Integer, I As Integer
            trWriter.WriteLine("[Label]")
            If frmAdvAppl_Ag.chkApps.Checked Then       'Not label rate base
                trWriter.WriteLine("Individual" + Chr(9) + "'by individual applications")
                ' The count comes from txtApps and that many grid rows are written; e.g. 3
                ' applications give 21 lines after the date lines.
                J = CInt(frmAdvAppl_Ag.txtApps.Text)
                trWriter.WriteLine(CStr(J) + Chr(9) + "'# of appl's")
                trWriter.WriteLine(txtDD1stAPP.Text + Chr(9) + "'DD, 1st appl date")
                trWriter.WriteLine(txtMM1stAPP.Text + Chr(9) + "'MM, 1st appl date")
                For I = 1 To J
                    trWriter.WriteLine(frmAdvAppl_Ag.dgvApps.Rows.Item(I - 1).Cells(0).Value & Chr(9) & "'days after the reference")
                    trWriter.WriteLine(frmAdvAppl_Ag.dgvApps.Rows.Item(I - 1).Cells(1).Value & Chr(9) & "'appl rate")
                    trWriter.WriteLine(frmAdvAppl_Ag.dgvApps.Rows.Item(I - 1).Cells(2).Value & Chr(9) & "'CAM")
                    trWriter.WriteLine(frmAdvAppl_Ag.dgvApps.Rows.Item(I - 1).Cells(3).Value & Chr(9) & "'incorporation depth")
                    trWriter.WriteLine(frmAdvAppl_Ag.dgvApps.Rows.Item(I - 1).Cells(4).Value & Chr(9) & "'t-bang")
                    trWriter.WriteLine(frmAdvAppl_Ag.dgvApps.Rows.Item(I - 1).Cells(5).Value & Chr(9) & "'appl efficiency")
                    trWriter.WriteLine(frmAdvAppl_Ag.dgvApps.Rows.Item(I - 1).Cells(6).Value & Chr(9) & "'drift fraction")
                Next
            Else
                If obnUseRate.Checked Then      'Label rate base
                    trWriter.WriteLine("Rate" + Chr(9) + "'by label rate")
                    trWriter.WriteLine(txtSingleRate.Text + Chr(9) + "'label rate")
                Else
                    trWriter.WriteLine("Conc" + Chr(9) + "'by target conc.")
                    trWriter.WriteLine(txtUseConc.Text + Chr(9) + "'label rate")
                End If
                trWriter.WriteLine(txtInterval.Text + Chr(9) + "'appl interval")
                trWriter.WriteLine(txtApps.Text + Chr(9) + "'# of appl's")
                trWriter.WriteLine(txtDD1stAPP.Text + Chr(9) + "'DD, 1st appl date")
                trWriter.WriteLine(txtMM1stAPP.Text + Chr(9) + "'MM, 1st appl date")
                strline = CStr(cbxDrift.SelectedIndex) + Chr(9) + "'application method"
                trWriter.WriteLine(strline)
                trWriter.WriteLine(txtAPPEFF.Text + Chr(9) + "'appl efficiency")
                trWriter.WriteLine(txtDRIFT.Text + Chr(9) + "'drift fraction")
            End If

            trWriter.WriteLine("[Degradates]")
            ' When degradate evaluation is off, a count of 0 is written whatever lstDeg holds, so
            ' loading clears the list.
            If chkDegEval.Checked Then
                trWriter.WriteLine(CStr(lstDeg.Items.Count) + Chr(9) + "'# of degradates")
                For Each strline In lstDeg.Items
                    trWriter.WriteLine(strline)
                Next
            Else
                trWriter.WriteLine("0" + Chr(9) + "'# of degradates")
            End If
            ' The Urban (50), Rice (40) and Crop (above 51) tests cannot overlap, so at most one
            ' of these sections is written; other UsePattern values add none.
            If UsePattern = 50 Then
                trWriter.WriteLine("[Urban]")
                If frmUrbanModule.obnResidential.Checked Then
                    strline = "Residential"
                ElseIf frmUrbanModule.obnCommericalIndustrial.Checked Then
                    strline = "Commercial/industrial"
                End If
                trWriter.WriteLine(strline + Chr(9) + "'landscape settings")
                trWriter.WriteLine(CStr(frmUrbanModule.cbxApplicationMethod.SelectedIndex) + Chr(9) + "'application method")
                ' Band widths are written as 0 for other methods, which keeps the Urban section a
                ' fixed length for the reader.
                If frmUrbanModule.cbxApplicationMethod.SelectedIndex = 2 Then   'band-spray
                    trWriter.WriteLine(frmUrbanModule.txtWGround.Text + Chr(9) + "'horizontal band width")
                    trWriter.WriteLine(frmUrbanModule.txtWWall.Text + Chr(9) + "'vertical band width")
                Else
                    trWriter.WriteLine("0" + Chr(9) + "'horizontal band width")
                    trWriter.WriteLine("0" + Chr(9) + "'vertical band width")
                End If
                ' Checkbox states are written as CInt(Checked), giving -1 for checked and 0 for
                ' unchecked.
                trWriter.WriteLine(CInt(frmUrbanModule.chkAppExtent.Checked) & Chr(9) & "insecticide check")
                trWriter.WriteLine(frmUrbanModule.txtf1t_adj.Text + Chr(9) + "'ft1")
                trWriter.WriteLine(frmUrbanModule.txtf2t_adj.Text + Chr(9) + "'ft1")
                trWriter.WriteLine(frmUrbanModule.txtf3t_adj.Text + Chr(9) + "'ft1")
                trWriter.WriteLine(frmUrbanModule.txtf4t_adj.Text + Chr(9) + "'ft1")
                trWriter.WriteLine(frmUrbanModule.txtftIMPby_adj.Text + Chr(9) + "'ftIMPby")
                trWriter.WriteLine(CInt(frmUrbanModule.chkKdIMP.Checked) & Chr(9) & "'KdIMP check")
                ' KdIMP always gets a line (0 when unchecked), so the reader can read it
                ' unconditionally.
                If frmUrbanModule.chkKdIMP.Checked Then
                    trWriter.WriteLine(frmUrbanModule.txtKdIMP.Text + Chr(9) + "'KdIMP")
                Else
                    trWriter.WriteLine("0" + Chr(9) + "'KdIMP")
                End If
            End If

            If UsePattern = 40 Then     'Rice
                trWriter.WriteLine("[Rice]")
                trWriter.WriteLine(txtHolding.Text + Chr(9) + "'water-holding days")
                ' ErrorHandle is reused for the checkbox state, -1 for default rice data and 0
                ' otherwise; only 0 passes the > -1 test, so the twelve custom lines are written
                ' only when the box is unchecked.
                ErrorHandle = CInt(ricePara.chkCArice.Checked)
                trWriter.WriteLine(CStr(ErrorHandle) + Chr(9) + "'default rice data")
                If ErrorHandle > -1 Then
                    trWriter.WriteLine(ricePara.txtMMflood.Text + Chr(9) + "'flood month")
                    trWriter.WriteLine(ricePara.txtDDflood.Text + Chr(9) + "'flood day")
                    trWriter.WriteLine(ricePara.txtWaterDepth.Text + Chr(9) + "'water depth")
                    trWriter.WriteLine(ricePara.txtMMdrain.Text + Chr(9) + "'drain month")
                    trWriter.WriteLine(ricePara.txtDDdrain.Text + Chr(9) + "'drain day")
                    trWriter.WriteLine(ricePara.txtMMseed.Text + Chr(9) + "'seed month")
                    trWriter.WriteLine(ricePara.txtDDseed.Text + Chr(9) + "'seed day")
                    trWriter.WriteLine(ricePara.txtMMmature.Text + Chr(9) + "'mature month")
                    trWriter.WriteLine(ricePara.txtDDmature.Text + Chr(9) + "'mature day")
                    trWriter.WriteLine(ricePara.txtCoverage.Text + Chr(9) + "'max coverage")
                    trWriter.WriteLine(ricePara.txtMMharvest.Text + Chr(9) + "'harvest month")
                    trWriter.WriteLine(ricePara.txtDDharvest.Text + Chr(9) + "'harvest day")
                End If
            End If

            If UsePattern > 51 Then     'Row crop
                trWriter.WriteLine("[Crop]")
                trWriter.WriteLine(CStr(agpara.cbxCAM.SelectedIndex) + Chr(9) + "'CAM")
                trWriter.WriteLine(agpara.txtDEPI.Text + Chr(9) + "'DEPI")
                trWriter.WriteLine(agpara.txtTBAND.Text + Chr(9) + "'T-band")
                ' Same encoding as rice: the five crop parameters are written only when
                ' chkPRZMdefault is unchecked (0).
                ErrorHandle = CInt(agpara.chkPRZMdefault.Checked)
                trWriter.WriteLine(CStr(ErrorHandle) + Chr(9) + "'default crop data")
                If ErrorHandle > -1 Then
                    trWriter.WriteLine(agpara.txtFEXTRC.Text + Chr(9) + "'FEXTRC")
                    trWriter.WriteLine(agpara.txtPLVKRT.Text + Chr(9) + "'PLVKRT")
                    trWriter.WriteLine(agpara.txtPLDKRT.Text + Chr(9) + "'PLDKRT")
                    trWriter.WriteLine(agpara.txtUPTKF.Text + Chr(9) + "'UPTKF")
                    trWriter.WriteLine(agpara.txtIPSCND.Text + Chr(9) + "'IPSCND")
                End If
            End If
        End If
        ' Closing the writer flushes the buffered lines to the file.
        trWriter.Close() : trWriter = Nothing
    End Sub

    ''' <summary>
    ''' Pending data-viewer changes are saved before the shared dbase connection is closed and
    ''' cleared; the Nothing check skips the close when no connection is held.
    ''' </summary>
    Private Sub RegEva_main_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SysFun.SaveChangeFromDataViewer()
        If Not dbase Is Nothing Then
            dbase.Close() : dbase = Nothing
        End If
    End Sub

    Private Sub PopulateUsePatterns()
        Dim DBRecordSet As DAO.Recordset
        ' Items are added in UsePattern order, so a cbxHPattern index stored in a project file
        ' refers to a position in this ordering and keeps its meaning only while the table's rows
        ' and order stay the same.
        DBRecordSet = dbase.OpenRecordset("Select Name1 from usepattern order by UsePattern")
        Do While Not DBRecordSet.EOF
               Me.cbxHPattern.Items.Add(DBRecordSet.Fields("Name1").Value)
            DBRecordSet.MoveNext()
        Loop
        DBRecordSet.Close() : DBRecordSet = Nothing
    End Sub

    ''' <summary>
    ''' Runs both when the user picks an item and when loading sets SelectedIndex; it keeps
    ''' CHEMNAME_P in step with the selection and then either adds a new chemical or loads the
    ''' chosen one's properties.
    ''' </summary>
    Private Sub cbxChemname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxChemname.SelectedIndexChanged
        If Me.cbxChemname.SelectedItem Is Nothing Then Exit Sub
        CHEMNAME_P = Me.cbxChemname.SelectedItem.ToString
        Dim DBRecordSet As DAO.Recordset

        If CHEMNAME_P = "Add a new chemical..." Then
            ' CHEMNAME_P is overwritten with the typed text before the checks below, so on any
            ' early exit it holds that text rather than a listed name; Cancel gives an empty
            ' string.
            CHEMNAME_P = InputBox("Chemical Name = ", "Add a new chemical to the database")
            If CHEMNAME_P.Length = 0 Then Exit Sub
            If CHEMNAME_P.IndexOf(" ") > -1 Or CHEMNAME_P.IndexOf(",") > -1 Then
                MsgBox("Space and comma are not suggested in chemical name.")
                Exit Sub
            End If

            Dim strline As String
            ' Compares the typed name against every combo item, including the add-new entry
            ' itself.
            For Each strline In Me.cbxChemname.Items
                If CHEMNAME_P = strline Then
                    MsgBox("The chemical name of " & CHEMNAME_P & " exists in the database.")
                    Exit Sub
                End If
            Next
            ' The new chemprop row is given only CHEMNAME before PREM_Ini runs with its first
            ' argument True.
            DBRecordSet = dbase.OpenRecordset("chemprop", DAO.RecordsetTypeEnum.dbOpenDynaset)
            DBRecordSet.AddNew()
            DBRecordSet.Fields("CHEMNAME").Value = CHEMNAME_P
            DBRecordSet.Update(1)
            DBRecordSet.Close() : DBRecordSet = Nothing
            PREM_Ini(True, True, False)
        Else
            ' Single quotes are doubled so the name stays inside the SQL literal; e.g. a'b becomes
            ' 'a''b'. The matching chemprop rows fill dgvScenario before PREM_Ini runs with its
            ' first argument False.
            SysFun.PopulateData(dgvScenario, DatabasePathName, "chemprop", "MDB", "select * from chemprop where CHEMNAME='" & CHEMNAME_P.Replace("'", "''") & "'", Nothing)
            PREM_Ini(False, True, False)
        End If

    End Sub
End Class
