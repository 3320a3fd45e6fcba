Imports System.IO

''' <summary>Assessments run from the main window through the model stand-ins, to their reports.</summary>
Public Class AssessmentTests
    ''' <summary>Chooses the chemical and use pattern, lets setup fill in the rest, presses the button
    ''' (Run) and answers every dialog with its first button; returns the messages.</summary>
    Private Shared Function Run(form As FrmMain, chemical As String, pattern As String, Optional setup As Action = Nothing, Optional button As Button = Nothing) As List(Of String)
        ' A Nothing chemical leaves the current choice as it is, so a later call such as the one
        ' at 207 keeps the chemical and pattern of the run before it and only applies its new
        ' setup.
        If chemical IsNot Nothing Then form.cbxChemname.SelectedItem = chemical
        ' The chemical is chosen before this scope opens, and the pattern, the setup and the press
        ' come inside it. Any dialog shown by the pattern change, the setup or the run is
        ' therefore answered and ends up in the returned list.
        Using answers As New DialogAnswers()
            If pattern IsNot Nothing Then form.cbxHPattern.SelectedItem = pattern
            setup?.Invoke()
            ' When no button is given, the main Run button is used; other tests pass BtnRunOnly or
            ' Button2 to start the other jobs through the same path.
            Press(If(button, form.btnRun))
            ' Returning from inside the Using still disposes the answers on the way out, after
            ' their texts have been taken.
            Return answers.Texts
        End Using
    End Function

    ''' <summary>The number before " | text" on the line of a report that holds text.</summary>
    Private Shared Function Number(report As String, text As String) As Double
        ' Reports are read by bare name from the current directory, where the runs write them.
        ' First throws when no line holds the text, so a missing report line fails the test
        ' instead of giving zero.
        Dim line As String = File.ReadAllLines(report).First(Function(l) l.Contains(text))
        ' Only the part before the first '|' is converted, and CDbl parses it with the current
        ' culture. For example, a line "12.5 | daily average, water column" gives 12.5.
        Return CDbl(line.Split("|"c)(0))
    End Function

    ''' <summary>The stand-in's folder under models.</summary>
    Private Shared Function Models(folder As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "models", folder)
    End Function

    ''' <summary>The first column of a daily file, after its header line.</summary>
    Private Shared Function Daily(file As String) As Double()
        ' The first line is the header and is skipped. Each later line is split on runs of spaces
        ' with empty entries dropped, so leading padding does not give an empty first field. Index
        ' 0 of the result is the first data line, which matters for the day pairing at 272 and
        ' 273.
        Return IO.File.ReadAllLines(file).Skip(1).Select(Function(l) CDbl(l.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)(0))).ToArray()
    End Function

    ''' <summary>
    ''' Runs a two-application agricultural assessment end to end, then checks that the reported
    ''' risk quotient, daily files, chart and chronic re-plot agree with one another.
    ''' </summary>
    <Fact>
    Public Sub AgriculturalUseGivesItsRiskQuotientsAndChart()
        ' Every test starts the window and closes it in Finally, so a failed assertion still
        ' closes the form.
        Dim form As FrmMain = MainWindow.Start()
        Try
            Dim messages = Run(form, "Chlorpyrifos", "Lettuce and leafy vegetables", Sub()
                                                                                       form.txtSingleRate.Text = "1.1"
                                                                                       form.txtApps.Text = "2"
                                                                                       form.txtInterval.Text = "10"
                                                                                   End Sub)
            ' The final message must be the completion text; earlier messages in the list are not
            ' checked here.
            Assert.StartsWith("PREM simulation finishes successfully", messages.Last())
            ' The water column's risk quotient is the 1-in-10-year daily EEC over TOX (0.04 ppb).
            Dim eec As Double = Number("EEC_summary.txt", "daily average, water column")
            ' This guard keeps the next check meaningful, because a zero EEC would give zero over
            ' 0.04 and would match a zero quotient.
            Assert.True(eec > 0)
            ' Precision 0 compares both values rounded to whole numbers. For example, an EEC of
            ' 0.52 ppb gives 13, and the reported quotient must also round to 13.
            Assert.Equal(eec / 0.04, Number("PREM.txt", "risk quotient"), 0)
            Assert.Contains("Further evaluation | modeling result", File.ReadAllText("PREM.txt"))
            ' 10957 days is 30 years of 365 days plus 7 leap days, and one header line is added.
            ' This agrees with the 30 yearly points checked on the chart.
            Assert.Equal(10957 + 1, File.ReadAllLines("EEC_daily.txt").Length)
            Assert.True(File.Exists("RQ_daily.txt"))
            Assert.Equal(30, form.Chart1.Series(0).Points.Count)
            Assert.Equal("1-in-10-year RQ:", form.LblSTAT.Text)

            ' The chronic plot averages over the test period.
            Dim acute As String = form.txtEEC00.Text
            ' The displayed EEC is captured before this change, so the check at 82 shows that the
            ' re-plot moved from the acute value to the 21-day chronic value.
            form.ChkChronic.Checked = True
            form.TxtToxC_water.Text = "0.1"
            form.txtMA_water.Text = "21"
            Press(form.BtnPlot_Update)
            Assert.NotEqual(acute, form.txtEEC00.Text)
            Assert.StartsWith("Annual max chronic", form.Chart1.ChartAreas(0).AxisY.Title)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub AquaticUseReachesItsTargetConcentration()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' Diuron is applied straight to water at a use concentration of 10. The daily
            ' water-column EEC must then lie between 8 and 10, at or somewhat below the target.
            Run(form, "Diuron", "Aquatic application (mosquito and weed control)", Sub() form.txtUseConc.Text = "10")
            Dim eec As Double = Number("EEC_summary.txt", "daily average, water column")
            Assert.InRange(eec, 8, 10)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub DownTheDrainUseGivesTheReleasedConcentration()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Run(form, "Imidacloprid", "Down-the-drain (DtD) products", Sub()
                                                                             form.CbxUsePattern_DtD.SelectedIndex = 5
                                                                             form.TxtLabelRate_DtD.Text = "1000"
                                                                             form.TxtInterval_DtD.Text = "7"
                                                                             form.txtf3_DtD.Text = "0.5"
                                                                         End Sub)
            ' 1000 µg × 1 drain × 0.19 per capita × washoff 1 / 7 days / 300 L × f1 0.76 × f3 0.5
            Assert.Equal(0.03438, CDbl(form.TxtCR_DtD.Text), 5)
            ' Besides the calculated release, the report must carry the use pattern line for the
            ' drain product chosen by index 5.
            Assert.Contains("DtD use pattern | Drain product", File.ReadAllText("PREM.txt"))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub UrbanUseSplitsTheRateBetweenSurfaces()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Run(form, "Bifenthrin", "Urban: residential and commercial (granule)", Sub()
                                                                                         form.txtSingleRate.Text = "0.2"
                                                                                         form.cbxApplicationMethod.SelectedItem = "Broadcast application (lawns)"
                                                                                         ' The broadcast method is chosen and Update is
                                                                                         ' pressed inside setup, before the run. The treated
                                                                                         ' fractions that the check at 131 reads are then
                                                                                         ' those shown for this method.
                                                                                         Press(form.btnUpdate)
                                                                                     End Sub)
            Assert.Contains("Inputs: treated fractions and other parameters", File.ReadAllText("PREM.txt"))
            ' The lines are skipped up to the "***Record C2" header, and the line after it is
            ' split on commas. ElementAt throws if the record is missing, which fails the test.
            Dim c2() As String = File.ReadAllLines(Path.Combine("bin", "przm5.inp")).SkipWhile(Function(l) Not l.StartsWith("***Record C2")).ElementAt(1).Split(","c)
            Assert.Equal(18, c2.Length) ' the impervious scenario's three zones
            ' Field 5 must equal the rate times the sum of the two treated-fraction percentages,
            ' divided by 100. For example, fractions of 10 and 5 give 0.2 × 15 / 100 = 0.03,
            ' compared to 4 decimals.
            Assert.Equal(0.2 * (CDbl(form.txtf1t.Text) + CDbl(form.txtf3t.Text)) / 100, CDbl(c2(5)), 4)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub RiceIsModeledInThePaddyWithinItsFloodCalendar()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' A first application on 20 September, with a 10-day holding period, must stop the run
            ' with a late-application message and write no report.
            Dim messages = Run(form, "Fipronil", "Rice", Sub()
                                                             form.txtHolding.Text = "10"
                                                             form.txtMM1stAPP.Text = "9"
                                                             form.txtDD1stAPP.Text = "20"
                                                         End Sub)
            Assert.Contains(messages, Function(m) m.StartsWith("Late application(s)"))
            Assert.False(File.Exists("PREM.txt"))

            ' The second attempt changes only the date and the rate. The chemical, the pattern and
            ' the holding period stay from the first attempt, so the button is pressed directly
            ' rather than through Run.
            Using New DialogAnswers()
                form.txtMM1stAPP.Text = "5"
                form.txtDD1stAPP.Text = "23"
                form.txtSingleRate.Text = "0.1"
                Press(form.btnRun)
            End Using
            ' The holding period the user gave must be echoed into the report.
            Assert.Contains("10 | water-holding period (day)", File.ReadAllText("PREM.txt"))
            Assert.True(Number("EEC_summary.txt", "daily average, water column") > 0)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub DegradatesAreEvaluatedWithTheParent()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Run(form, "Fipronil", "Almonds and stone fruit (orchard)", Sub()
                                                                             form.txtSingleRate.Text = "0.5"
                                                                             form.chkDegEval.Checked = True
                                                                             ' The degradate is put straight into the list,
                                                                             ' without going through the degradate dialog that
                                                                             ' MainWindowTests covers.
                                                                             form.lstDeg.Items.Add("Fipronil sulfone")
                                                                         End Sub)
            Dim daily() As String = File.ReadAllLines("EEC_daily.txt")
            Assert.Contains("EEC_wat_Degradate1", daily(0))
            ' The check reads characters 40 to 59 of each data line, and at least one day must be
            ' above zero there. Substring throws on a shorter line.
            Assert.Contains(daily.Skip(1), Function(l) CDbl(l.Substring(40, 20)) > 0)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub FilterStripReducesWhatReachesTheWater()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' The filter strip model folder is set through the About form's controls. Before any
            ' run, viewing the summary must give exactly one message, since Single fails on zero
            ' or several.
            UseModel(Forms.FrmAbout.ChkVFS, Forms.FrmAbout.TxtVFS, Models("VFSMOD"))
            Using answers As New DialogAnswers()
                form.MenuViewVFSsum.PerformClick()
                Assert.StartsWith("VFS modeling results are not yet available", answers.Texts.Single())
            End Using
            ' The setup is kept in a variable so the third run at 216 can repeat it before
            ' widening the strip.
            Dim setup = Sub()
                            form.txtSingleRate.Text = "1.1"
                            form.chkVFS.Checked = True
                            form.txtVL.Text = "30"
                        End Sub
            Run(form, "Chlorpyrifos", "Lettuce and leafy vegetables", setup)
            Dim summary() As String = File.ReadAllLines(Path.Combine("bin", "VFSsum.txt"))
            Assert.StartsWith("Vegetative filter strip (VFSMOD): 30 ft", summary(0))
            ' The last field of the line starting with "pesticide" is the reduction in percent,
            ' and it must be positive.
            Dim pesticide() As String = summary.First(Function(l) l.StartsWith("pesticide")).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Assert.True(CDbl(pesticide(pesticide.Length - 1)) > 0) ' reduction (%)

            ' The runoff leaving the strip is what the water body gets.
            Dim zts = File.ReadAllLines(Path.Combine("bin", "PRZM5.ZTS"))
            ' The second line of the strip's output file is split on commas. Its field 0 is used
            ' as a row offset into PRZM5.ZTS, with 2 added for the lines that come before the
            ' days.
            Dim first() As String = File.ReadAllLines(Path.Combine("bin", "CAlettuce_30.vfsmod"))(1).Split(","c)
            Dim day() As String = zts(CInt(first(0)) + 2).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' The ZTS value must equal the share let through, (1 − field 3 / 100), times field 1,
            ' divided by 1000. For example, field 3 = 40 and field 1 = 50 give 0.6 × 50 / 1000 =
            ' 0.03, compared to 4 decimals.
            Assert.Equal((1 - CDbl(first(3)) / 100) * CDbl(first(1)) / 10 / 100, CDbl(day(3)), 4)

            ' A wider strip lets less through.
            Dim eec As Double = Number("EEC_summary.txt", "daily average, water column")
            ' The chemical and pattern stay as they are, so the only change from the previous run
            ' is the strip length, from 30 to 60.
            Run(form, Nothing, Nothing, Sub() form.txtVL.Text = "60")
            Assert.True(Number("EEC_summary.txt", "daily average, water column") < eec)

            ' Silty clay (class 11) takes silt particles, as silty clay loam (class 8) does.
            Dim db As DAO.Database = New DAO.DBEngine().OpenDatabase(Path.GetFullPath("PREM.dat"))
            db.Execute("UPDATE usepattern SET TextureClass=11 WHERE UsePattern=65")
            db.Close()
            ' The selection is cleared first so that choosing the same pattern again counts as a
            ' change.
            form.cbxHPattern.SelectedIndex = -1
            Dim messages = Run(form, Nothing, "Lettuce and leafy vegetables", Sub()
                                                                                   setup()
                                                                                   form.txtVL.Text = "45"
                                                                               End Sub)
            ' The run must not report an unknown particle class for the edited texture class.
            Assert.DoesNotContain("Unknown NPART!", messages)
            Assert.StartsWith("2 ", File.ReadAllText(Path.Combine(Models("VFSMOD"), "inputs", "vfsm.isd")))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub ApplicationWindowTakesTheMedianOfShiftedRuns()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' With CheckBox1 on, the run is repeated with shifted application dates. Only the last
            ' run's input is left in bin/przm5.inp, which is why the check below looks for its
            ' date.
            Run(form, "Diuron", "Tomato (processing)", Sub()
                                                           form.txtSingleRate.Text = "2"
                                                           form.CheckBox1.Checked = True
                                                       End Sub)
            ' The last of the 21 runs moves the applications a day before the window's 1 April.
            Assert.Contains(File.ReadAllLines(Path.Combine("bin", "przm5.inp")), Function(l) l.StartsWith("31,3,1961,"))
            Assert.True(File.Exists("PREM.txt"))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub EecModeReportsConcentrationsOnly()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' The answer "=1,21,365" supplies the text for the prompt shown when EEC mode is
            ' chosen. The report then carries the 21-day average line that is checked below.
            Using New DialogAnswers("=1,21,365")
                form.MenuModel4EEC.PerformClick()
            End Using
            Dim messages = Run(form, "Diuron", "Almonds and stone fruit (orchard)", Sub() form.txtSingleRate.Text = "1")
            Assert.Contains(messages, Function(m) m.StartsWith("The option for EEC modeling is selected"))
            Dim report As String = File.ReadAllText("PREM.txt")
            Assert.Contains("21-day average, water column (ppb)", report)
            ' In EEC mode the report must leave out the overall results section, and the label
            ' must switch from RQ to EEC.
            Assert.DoesNotContain("Overall modeling results", report)
            Assert.Equal("1-in-10-year EEC:", form.LblSTAT.Text)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub BlmScalesByTheFinalAcuteValue()
        Dim form As FrmMain = MainWindow.Start()
        Try
            UseModel(Forms.FrmAbout.ChkBLM, Forms.FrmAbout.TxtBLM, Models("BLM"))
            Run(form, "Diuron", "Almonds and stone fruit (orchard)", Sub()
                                                                           form.txtSingleRate.Text = "1"
                                                                           form.ChkBLM.Checked = True
                                                                       End Sub)
            ' The daily toxic units are the EECs over the weather station's final acute value.
            Dim eec() As Double = Daily("EEC_daily.txt"), tu() As Double = Daily("RQ_daily.txt")
            ' The peak-EEC day is used so that the ratio is not 0/0 on a day with no
            ' concentration.
            Dim day As Integer = Array.IndexOf(eec, eec.Max())
            ' The final acute values are read from the weather file for as many days as the daily
            ' EEC file holds. Day d of the daily arrays, counted from 0, pairs with fav(d + 1).
            Dim fav() As Single = SysFun.BLMFAV(Path.Combine("bin", "w23232.dvf"), eec.Length)
            ' A 1% band allows for the final acute values being Single while the daily files are
            ' read as Double.
            Assert.InRange(tu(day) / (eec(day) / fav(day + 1)), 0.99, 1.01)
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub ModelsRunAloneWithoutAReport()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Dim messages = Run(form, "Diuron", "Almonds and stone fruit (orchard)", Sub()
                                                                                        form.txtSingleRate.Text = "1"
                                                                                        form.txtPLDKRT.Text = "0.0693"
                                                                                    End Sub, form.BtnRunOnly)
            Assert.StartsWith("The model runs are completed", messages.Last())
            ' The foliar half-life (ln 2 / rate) and BIG are two fields.
            Assert.Contains(File.ReadAllLines(Path.Combine("bin", "vvwmTransfer.txt")), Function(l) l.EndsWith(",99995,,") AndAlso Math.Abs(CDbl(l.Split(","c)(0)) - 10) < 0.001)
            Assert.True(File.Exists("EEC_daily.txt"))
            Assert.False(File.Exists("PREM.txt"))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub WeatherIsAdjustedForTheRainWindow()
        Dim form As FrmMain = MainWindow.Start()
        Try
            Dim messages = Run(form, "Diuron", "Lettuce and leafy vegetables", Sub()
                                                                                   form.txtSingleRate.Text = "1"
                                                                                   form.TxtRainWindow.Text = "3"
                                                                               End Sub, form.Button2)
            Assert.StartsWith("The adjusted weather file has been written", messages.Last())
            ' No rain on the three days from the application (15 March) on.
            Dim adjusted() As String = File.ReadAllLines(Path.Combine("bin", "w23232.dvfRR"))
            ' Or evaluates all three prefixes for each line. Every line for 15 to 17 March must
            ' read "      0.00" in the ten characters starting at index 7.
            Assert.All(adjusted.Where(Function(l) l.StartsWith(" 0315") Or l.StartsWith(" 0316") Or l.StartsWith(" 0317")),
                       Sub(l) Assert.Equal("      0.00", l.Substring(7, 10)))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub RunStopsAtItsOwnChecks()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' Each call must give exactly one message, so the run stops at its first failed check.
            ' A missing chemical is reported before a missing pattern.
            Assert.Equal("Please specify the chemical (parent AI) for evaluation.", Run(form, Nothing, Nothing).Single())
            Assert.Equal("Please select the pesticide use pattern.", Run(form, "Diuron", Nothing).Single())
            Assert.False(File.Exists("PREM.txt"))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub HenrysLawToolStartsFromTheEpiSuiteFolder()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' The Henry's law button stays disabled until an EPI Suite folder is set through the
            ' About form.
            Assert.False(form.BtnHENRY.Enabled)
            UseModel(Forms.FrmAbout.ChkEPI, Forms.FrmAbout.TxtEPI, Models("EPISuite"))
            Assert.True(form.BtnHENRY.Enabled)
            Dim henry As FrmHENRY = Forms.FrmHENRY
            ' The processes are found by scanning /proc for a cmdline that contains HENRYNT.exe.
            ' Taking the list before the press lets the new process be picked out with Except.
            Dim running = Function() Directory.GetDirectories("/proc").Where(Function(d) File.Exists(Path.Combine(d, "cmdline")) AndAlso File.ReadAllText(Path.Combine(d, "cmdline")).Contains("HENRYNT.exe")).ToList()
            Dim before = running()
            ' The action for the HENRY form is arranged before the press that shows it, and inside
            ' it the HENRYWIN button is pressed.
            WhileShown(henry, Sub() Press(henry.BtnHenryWin))
            Press(form.BtnHENRY)
            ' The tool runs as its own process from that folder; only that one is ended.
            Dim started As String = running().Except(before).Single()
            ' The /proc directory name is the process id. Single makes sure exactly one new
            ' process started, and only that one is killed.
            Process.GetProcessById(CInt(Path.GetFileName(started))).Kill()
        Finally
            MainWindow.Close(form)
        End Try
    End Sub

    <Fact>
    Public Sub OlderModelsAndNewScenariosRunToo()
        Dim form As FrmMain = MainWindow.Start()
        Try
            ' PWC 1.52: PRZM 5.02 reads the weather file by its full path.
            Run(form, "Diuron", "Tomato (processing)", Sub()
                                                           form.txtSingleRate.Text = "2"
                                                           form.ObnPWC152.Checked = True
                                                       End Sub)
            ' With PWC 1.52, the weather line must end in w23232.dvf and be longer than the name
            ' alone, so it carries a path in front.
            Assert.Contains(File.ReadAllLines(Path.Combine("bin", "przm5.inp")), Function(l) l.EndsWith("w23232.dvf") And l.Length > "w23232.dvf".Length)
            Assert.True(Number("EEC_summary.txt", "daily average, water column") > 0)

            ' The dw_v4 scenarios run 1961 to 2014.
            form.ObnPWC200.Checked = True
            Using New DialogAnswers()
                ' Turning the dw_v4 scenarios on may show dialogs, so it is done inside an
                ' answering scope.
                form.ChkSCNdwv4.Checked = True
            End Using
            Run(form, Nothing, "CA lettuce (dw_v4)", Sub() form.txtSingleRate.Text = "2")
            ' 1961 to 2014 is 54 years: 19710 days plus 13 leap days makes 19723, and one header
            ' line is added.
            Assert.Equal(19723 + 1, File.ReadAllLines("EEC_daily.txt").Length)
            ' Here the fourth line of the input is the bare weather file name, unlike the full
            ' path written for PWC 1.52.
            Assert.Equal("w23234.dvf", File.ReadAllLines(Path.Combine("bin", "przm5.inp"))(3))
        Finally
            MainWindow.Close(form)
        End Try
    End Sub
End Class
