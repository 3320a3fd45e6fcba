''' <summary>The jobs of the main window, from its start, against a copy of the data file.</summary>
Public Class MainWindowTests
    Private Shared Sub Choose(form As FrmMain, chemical As String)
        form.cbxChemname.SelectedItem = chemical
    End Sub

    ''' <summary>
    ''' Opens the named database from the current directory, reads one field of the row that matches
    ''' the criteria, and closes the database before returning. Callers convert the object with
    ''' CDbl.
    ''' </summary>
    Private Shared Function Value(name As String, table As String, field As String, criteria As String) As Object
        Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(IO.Path.Combine(IO.Directory.GetCurrentDirectory(), name))
        Dim result As Object = TableFun.MyGetMDBValue(db, table, field, criteria)
        db.Close()
        Return result
    End Function

    <Fact>
    Public Sub StartsWithTheListsOfTheDataFile()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Assert.Contains("Diuron", form.cbxChemname.Items.Cast(Of String))
            Assert.Equal("USEPA pond", form.cbxReceivingWaterScenario.SelectedItem)
            Assert.Contains("Rice", form.cbxHPattern.Items.Cast(Of String))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub ChoosingAChemicalShowsItsDataAndSavingWritesThem()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Choose(form, "Diuron")
            ' Row 1 of the grid is KOC, which is 499 for Diuron. Row 13 is empty because Diuron
            ' has no TOXSED.
            Assert.Equal("KOC", form.DgvInputs.Rows(1).HeaderCell.Value)
            Assert.Equal(499.0, CDbl(form.DgvInputs.Rows(1).Cells(0).Value))
            Assert.Null(form.DgvInputs.Rows(13).Cells(0).Value) ' no TOXSED

            ' A non-numeric KOC makes Save show a message. The valid values entered next are then
            ' written, including TOXSED, which was empty before.
            form.DgvInputs.Rows(1).Cells(0).Value = "abc"
            Using answers As New DialogAnswers()
                Press(form.BtnSaveChemical)
                Assert.Contains("A number is required for KOC.", answers.Texts)
            End Using
            form.DgvInputs.Rows(1).Cells(0).Value = "520"
            form.DgvInputs.Rows(13).Cells(0).Value = "7.5"
            Using New DialogAnswers()
                Press(form.BtnSaveChemical)
            End Using
            Assert.Equal(520.0, CDbl(Value("PREM.dat", "chemprop", "KOC", "CHEMNAME='Diuron'")))
            Assert.Equal(7.5, CDbl(Value("PREM.dat", "chemprop", "TOXSED", "CHEMNAME='Diuron'")))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub AddsAndDeletesAChemical()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Choose(form, "Bifenthrin")
            ' The answers are used in order by the dialogs that follow: a name with a space gets a
            ' warning, an existing name is refused, and "Atrazine" is finally accepted. Index 0 of
            ' the list is what starts the naming prompt.
            Using answers As New DialogAnswers("=My chem", "OK", "=Diuron", "OK", "OK", "=Atrazine")
                form.cbxChemname.SelectedIndex = 0
                Assert.Contains("Space and comma are not suggested in chemical name.", answers.Texts)
                form.cbxChemname.SelectedIndex = -1
                form.cbxChemname.SelectedIndex = 0
                Assert.Contains("The chemical name of Diuron exists in the database.", answers.Texts)
                ' A refused name leaves the chemical chosen before, and Save writes to it.
                Press(form.BtnSaveChemical)
                ' Save wrote to Diuron, and its KOC is still 499 because nothing in the grid was
                ' edited.
                Assert.Equal(499.0, CDbl(Value("PREM.dat", "chemprop", "KOC", "CHEMNAME='Diuron'")))
                form.cbxChemname.SelectedIndex = -1
                form.cbxChemname.SelectedIndex = 0
            End Using
            Assert.Equal("Atrazine", form.cbxChemname.SelectedItem)
            ' The new chemical is chosen and its grid shows 21 rows; after deletion the grid is
            ' empty.
            Assert.Equal(21, form.DgvInputs.Rows.Count)

            Using New DialogAnswers("Yes")
                form.MenuDeleteChemical.PerformClick()
            End Using
            Assert.DoesNotContain("Atrazine", form.cbxChemname.Items.Cast(Of String))
            Assert.Equal(0, form.DgvInputs.Rows.Count)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub ImportsAChemicalAndShowsTheInputLibrary()
        Dim form As FrmMain = MainWindow.Start()
        Try
            WhileShown(Forms.FrmImportAI, Sub()
                                        Forms.FrmImportAI.TxtName.Text = "Metolachlor"
                                        ' Row 0 of the import grid is read back below as SOL, so
                                        ' 530 is the solubility stored for Metolachlor.
                                        Forms.FrmImportAI.DgvProp.Rows(0).Cells(0).Value = "530"
                                        Press(Forms.FrmImportAI.BtnOK)
                                    End Sub)
            form.MenuImportAI.PerformClick()
            Assert.Contains("Metolachlor", form.cbxChemname.Items.Cast(Of String))
            Assert.Equal(530.0, CDbl(Value("PREM.dat", "chemprop", "SOL", "CHEMNAME='Metolachlor'")))

            Dim rows As Integer
            ' The input library's table list is set to receivingwater, and the rows shown are
            ' counted while the form is open.
            WhileShown(Forms.FrmInputLib, Sub()
                                        Forms.FrmInputLib.CbxTable.SelectedItem = "receivingwater"
                                        rows = Forms.FrmInputLib.DgvTable.Rows.Count
                                    End Sub)
            form.MenuInputLib.PerformClick()
            Assert.Equal(4, rows)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub AddsAndClearsDegradates()
        Dim form As FrmMain = MainWindow.Start()
        Try
            form.chkDegEval.Checked = True
            Dim listed As Integer
            WhileShown(Forms.FrmDegradates, Sub()
                                          listed = Forms.FrmDegradates.cbxChemname.Items.Count
                                          Forms.FrmDegradates.cbxChemname.SelectedItem = "Fipronil sulfone"
                                          Press(Forms.FrmDegradates.BtnRun)
                                      End Sub)
            ' The degradate form is arranged to pick Fipronil sulfone and press its Run, which
            ' puts the name first in the main list.
            Press(form.btnAddDeg)
            Assert.Equal(3, listed) ' only chemicals with formation fractions
            Assert.Equal("Fipronil sulfone", form.lstDeg.Items(0))
            Press(form.btnClearDeg)
            Assert.Equal(0, form.lstDeg.Items.Count)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub UsePatternsSetTheInputsAndOtherLists()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' As a user does, on the Application tab with the list focused.
            form.TreeView1.SelectedNode = form.TreeView1.Nodes(1)
            form.cbxHPattern.Focus()
            Using New DialogAnswers()
                form.cbxHPattern.SelectedItem = "Rice"
                Assert.Equal("23", form.txtDD1stAPP.Text)
                Assert.True(form.txtHolding.Enabled)
                Assert.Equal(3, form.cbxDrift.SelectedIndex)

                form.ChkConEval.Checked = True
                Assert.Equal(6, form.cbxHPattern.Items.Count) ' the patterns with a conceptual name
                form.cbxHPattern.SelectedItem = "Conceptual: direct application to water"
                Assert.True(form.obnUseConc.Checked)
                form.ChkConEval.Checked = False
                form.cbxHPattern.SelectedItem = "Urban: residential and commercial (granule)"
                Assert.True(form.obnUseRate.Checked)

                ' The new scenarios need a chemical first.
                form.ChkSCNdwv4.Checked = True
                ' Without a chosen chemical, the dw_v4 box turns itself back off.
                Assert.False(form.ChkSCNdwv4.Checked)
                Choose(form, "Bifenthrin")
                ' Also where the day comes before the month.
                Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                ' Turning the dw_v4 scenarios on under en-GB, where the day comes before the
                ' month, must still work. The old culture is restored in Finally so later tests
                ' are not affected.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
                Try
                    form.ChkSCNdwv4.Checked = True
                Finally
                    Threading.Thread.CurrentThread.CurrentCulture = culture
                End Try
                Assert.Equal({"CA almond (dw_v4)", "CA lettuce (dw_v4)"}, form.cbxHPattern.Items.Cast(Of String))
                Assert.True(form.BtnSiteCode.Visible)
                ' The crop layer lookup lists the scenarios of the data file.
                Dim codes As Integer
                WhileShown(Forms.FrmSiteCode, Sub() codes = Forms.FrmSiteCode.DataGridView1.Rows.Count)
                Press(form.BtnSiteCode)
                ' The crop layer lookup lists 6 scenarios.
                Assert.Equal(6, codes)
            End Using
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub EditsAndSavesAsAReceivingWaterScenario()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' The same dialog is reused across the three blocks below, each set up with WhileShown
            ' before the button that opens it.
            Dim dlg As frmReceivingWater = Forms.frmReceivingWater
            Dim readOnlyPond As Boolean
            Using New DialogAnswers("=My pond", "Yes")
                WhileShown(dlg, Sub()
                                    ' Save is disabled for the standard pond, so only Save As can
                                    ' store its edits.
                                    readOnlyPond = Not dlg.bntSave.Enabled
                                    dlg.dgvReceivingWaterScenario.Item(3, 0).Value = 20000
                                    Press(dlg.btnSaveAs)
                                End Sub)
                Press(form.btnEditReceivingWater)
            End Using
            Assert.True(readOnlyPond)
            ' Column 3, row 0 is the area. The new scenario keeps the other values of the pond it
            ' was copied from, such as afield 100000.
            Assert.Equal(20000.0, CDbl(Value("PREM.dat", "receivingwater", "area", "scenarioname='My pond'")))
            Assert.Equal(100000.0, CDbl(Value("PREM.dat", "receivingwater", "afield", "scenarioname='My pond'")))
            Assert.Equal("My pond", form.cbxReceivingWaterScenario.Text)
            Assert.Contains("My pond", form.cbxSedimentBasinScenario.Items.Cast(Of String))

            ' Save As under the name of a scenario there is, the read-only one too, saves nothing.
            Using answers As New DialogAnswers("=USEPA pond")
                WhileShown(dlg, Sub()
                                    dlg.dgvReceivingWaterScenario.Item(3, 0).Value = 30000
                                    Press(dlg.btnSaveAs)
                                    Press(dlg.btnCancel)
                                End Sub)
                Press(form.btnEditReceivingWater)
                ' Saving as an existing name, the read-only one included, shows exactly one
                ' message. The stored area stays 10000 and the list gains no duplicate.
                Assert.StartsWith("Modeling scenario of [USEPA pond] already exists", answers.Texts.Single())
            End Using
            Assert.Equal(10000.0, CDbl(Value("PREM.dat", "receivingwater", "area", "scenarioname='USEPA pond'")))
            Assert.Equal(1, form.cbxReceivingWaterScenario.Items.Cast(Of String).Count(Function(s) s = "USEPA pond"))

            ' The sediment basin's scenario is saved in place.
            form.cbxSedimentBasinScenario.SelectedItem = "Standard pond"
            Using New DialogAnswers()
                WhileShown(dlg, Sub()
                                    ' Column 3, row 2 is depth_0, read back below. For this
                                    ' scenario Save is enabled and writes in place.
                                    dlg.dgvReceivingWaterScenario.Item(3, 2).Value = 1.5
                                    Press(dlg.bntSave)
                                End Sub)
                Press(form.BtnEditSedimentBasin)
            End Using
            Assert.Equal(1.5, CDbl(Value("PREM.dat", "receivingwater", "depth_0", "scenarioname='Standard pond'")))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub CalculatorsGiveTheirResultsToTheWindow()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Dim rate As RegEva_ratecal = Forms.RegEva_ratecal
            WhileShown(rate, Sub()
                                 rate.txtLabelArea.Text = "1"
                                 rate.cbxUnitArea.SelectedItem = "acre"
                                 rate.txtAIFraction.Text = "50"
                                 rate.txtLabelMass.Text = "2"
                                 rate.cbxUnitMass.SelectedItem = "lb."
                                 Press(rate.btnCalculate)
                                 Press(rate.btnApply)
                             End Sub)
            Press(form.BtnRateCalc)
            ' 2 lb of product at 50% active ingredient on 1 acre is 1 lb/acre, which is 1.121
            ' kg/ha to 3 decimals.
            Assert.Equal(1.121, CDbl(form.txtSingleRate.Text), 3)

            ' The seed method is chosen first so the seed calculator's rate and depth are carried
            ' into the main form.
            form.CbxCAM2.SelectedIndex = 6
            Dim seed As FrmSeedRateCalc = Forms.FrmSeedRateCalc
            WhileShown(seed, Sub()
                                 seed.CbxCrop.SelectedItem = "Corn"
                                 seed.CbxRateUnit.SelectedIndex = 0
                                 seed.TxtAppRate.Text = "0.5"
                                 Press(seed.BtnCalculate)
                                 Press(seed.BtnApply)
                             End Sub)
            form.MenuSeed.PerformClick()
            Assert.Equal(seed.txtModelRate.Text, form.txtSingleRate.Text)
            Assert.Equal(seed.TxtSeedDepth.Text, form.txtDEPI.Text)

            Dim drift As FrmDrift = Forms.FrmDrift
            form.cbxDrift.SelectedIndex = 0
            WhileShown(drift, Sub()
                                  drift.TxtBuffer.Text = "300"
                                  Press(drift.BtnCalculate)
                                  Press(drift.BtnApply)
                              End Sub)
            Press(form.BtnDrift_Calculate)
            Assert.Equal(4, form.cbxDrift.SelectedIndex)
            ' A 300 ft buffer gives 0.0241, switches drift to index 4 and sets efficiency to 0.95.
            Assert.Equal("0.0241", form.txtDRIFT.Text)
            Assert.Equal("0.95", form.txtAPPEFF.Text)
            ' A short buffer gives more than the default drift, which is used instead.
            Using answers As New DialogAnswers()
                WhileShown(drift, Sub()
                                      drift.TxtBuffer.Text = "100"
                                      Press(drift.BtnCalculate)
                                      Press(drift.BtnApply)
                                  End Sub)
                Press(form.BtnDrift_Calculate)
                Assert.Contains("default value will be used", answers.Texts(0))
            End Using
            ' With a 100 ft buffer, the message says the default will be used, and the drift field
            ' shows 0.05.
            Assert.Equal("0.05", form.txtDRIFT.Text)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub AboutKeepsTheUserModelFolders()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Dim folder As String = IO.Path.Combine(IO.Directory.GetCurrentDirectory(), "BLM")
            IO.Directory.CreateDirectory(folder)
            ' An empty file named blm_212g.exe in the folder is enough for the About form to
            ' accept it as the BLM folder.
            IO.File.WriteAllText(IO.Path.Combine(folder, "blm_212g.exe"), "")
            Assert.False(form.ChkBLM.Enabled)
            UseModel(Forms.FrmAbout.ChkBLM, Forms.FrmAbout.TxtBLM, folder)
            Assert.True(form.ChkBLM.Enabled)
            Assert.Equal(folder, form.strPathBLM)
            ' The folder is kept as the first line of bin/PREM.ini as well as in strPathBLM.
            Assert.Equal(folder, IO.File.ReadAllLines(IO.Path.Combine("bin", "PREM.ini"))(0))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub HelpAndUpdatesTellWhatIsMissing()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' Both missing files are reported in order, the users manual first and
            ' VersionControl.txt second, and each prompt is answered No.
            Using answers As New DialogAnswers("No")
                form.ViewHelpToolStripMenuItem.PerformClick()
                form.menuUpdate.PerformClick()
                Assert.StartsWith("Users manual is not found", answers.Texts(0))
                Assert.StartsWith("Cannot find the file VersionControl.txt", answers.Texts(1))
            End Using
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub SavedInputsLoadBackAndExportForPwc()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Dim folder As String = IO.Directory.GetCurrentDirectory()
            Choose(form, "Fipronil")
            Using New DialogAnswers()
                form.cbxHPattern.SelectedItem = "Lettuce and leafy vegetables"
            End Using
            form.txtSingleRate.Text = "0.25"
            form.txtApps.Text = "3"
            form.txtInterval.Text = "14"
            form.CbxCAM2.SelectedIndex = 2
            form.txtDEPI.Text = "6"
            form.cbxDrift.SelectedIndex = 4
            form.txtAPPEFF.Text = "0.97"
            form.txtDRIFT.Text = "0.02"
            form.chkKD.Checked = True
            form.txtKD.Text = "10,20"
            form.ChkAppTiming.Checked = True
            form.TxtRainWindow.Text = "3"
            form.TxtHENRY.Text = "1E-05"
            form.chkDegEval.Checked = True
            form.lstDeg.Items.Add("Fipronil sulfone")
            ' The "=" answers give the file names for the two save dialogs, and each save is
            ' followed by an OK.
            Using New DialogAnswers("=" & IO.Path.Combine(folder, "test.PREM"), "OK", "=" & IO.Path.Combine(folder, "test.PWC"), "OK")
                form.SaveToolStripMenuItem.PerformClick()
                form.MenuSavePWC200.PerformClick()
            End Using
            ' The inputs for PWC: the parent's properties, then one line per application.
            Dim pwc() As String = IO.File.ReadAllLines("test.PWC")
            ' The PWC file carries Fipronil's KOC of 727 among the parent's properties.
            Assert.Contains("727, KOC: OC-normalized soil adsorption coefficient (l/kg[OC])", pwc)
            ' The three applications follow from 15 March at the 14-day interval: 15 + 14 gives 29
            ' March, and 14 more days gives 12 April. Each line also repeats rate 0.25, depth 6,
            ' efficiency 0.97 and drift 0.02.
            Assert.Equal({"15, 3, 0.25, 4, 6, 0.97, 0.02", "29, 3, 0.25, 4, 6, 0.97, 0.02", "12, 4, 0.25, 4, 6, 0.97, 0.02"}, pwc.Skip(pwc.Length - 3))
            MainWindow.Close(form)

            ' A freshly started window loads a copy of the saved file, so every value checked
            ' below comes from the file rather than from the earlier form.
            form = MainWindow.Start()
            IO.File.Copy(IO.Path.Combine(folder, "test.PREM"), "loaded.PREM")
            Using New DialogAnswers("=" & IO.Path.Combine(IO.Directory.GetCurrentDirectory(), "loaded.PREM"), "OK")
                form.LoadToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal("Fipronil", form.cbxChemname.SelectedItem)
            Assert.Equal("Lettuce and leafy vegetables", form.cbxHPattern.SelectedItem)
            Assert.Equal({"0.25", "3", "14", "6", "0.97", "0.02", "10,20", "3", "1E-05"},
                         {form.txtSingleRate, form.txtApps, form.txtInterval, form.txtDEPI, form.txtAPPEFF, form.txtDRIFT, form.txtKD, form.TxtRainWindow, form.TxtHENRY}.Select(Function(t) t.Text))
            Assert.Equal(2, form.CbxCAM2.SelectedIndex)
            Assert.Equal(4, form.cbxDrift.SelectedIndex)
            ' And needs both boxes checked for the assertion to pass.
            Assert.True(form.chkKD.Checked And form.ChkAppTiming.Checked)
            Assert.Equal("Fipronil sulfone", form.lstDeg.Items(0))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub
End Class
