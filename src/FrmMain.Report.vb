' Builds the plain-text modeling report for the current run and starts the PRZM model executable.
' ExportReport3 loads the recommendation table, rewrites PREM.txt under APPPath, and writes a
' header, the chemical data and an inputs section chosen by UsePattern and the form's controls. It
' then either copies EEC_summary.txt or writes per-region outputs and an overall result, with a
' degradate screening section from ExportReport_DegradateEval. It collects numbered notes for a
' message box and opens the finished file in Notepad. PRZM_Run picks one of the PRZM input
' writers, then runs the executable from BINPath and waits for it. BK_WritePRZMINP writes the
' input file without running the model.
Imports System.IO
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports SysFun
Imports EXT_CLASS

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'treated fractions for urban use

    Private Sub ExportReport3()
        ' Index 0 is left blank so INDICATOR levels 1 to 4 index the labels directly; level 4
        ' ("Very High") is also what the degradate screening tests for toxicity.
        Dim strRecom() As String = {"", "Low", "Intermediate", "High", "Very High"}
        Dim i As Integer
        ' Row index is RECOMID / 10 (column 0 is the short result, column 1 the long description),
        ' so RECOMID 50 lands in row 5. RECOMID values must map into rows 0 to 8.
        Dim dataRecom(8, 1) As String
        Dim rs As DAO.Recordset = dbase.OpenRecordset("recom")
        Do Until rs.EOF
            i = rs.Fields("RECOMID").Value
            ' CInt rounds to the nearest even integer on a .5 tie, so only multiples of 10 give an
            ' unambiguous row.
            dataRecom(CInt(i / 10), 0) = rs.Fields("recom").Value
            dataRecom(CInt(i / 10), 1) = rs.Fields("description").Value
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing

        ' Collects each degradate name at most once, via AddUniqueArraylist, for the overall
        ' result text.
        Dim arrTemp As New ArrayList

        'For writing reports/graphs to text file
        Dim sTempPath As String
        Dim sTempFileName As String
        sTempPath = APPPath
        sTempFileName = "PREM.txt"

        ' Removes the report left by an earlier run before a new writer is created on the same
        ' path.
        If My.Computer.FileSystem.FileExists(sTempPath & sTempFileName) Then
            My.Computer.FileSystem.DeleteFile(sTempPath & sTempFileName)
        End If

        'Create a file to write to.
        Dim Writer2 As New System.IO.StreamWriter(sTempPath & sTempFileName)
        ' The Finally block closes the writer even if writing throws. The exception still
        ' propagates, so Notepad is not started in that case.
        Try
        Dim strContent As String = Nothing
        Writer2.WriteLine(strPREM)
        Writer2.WriteLine("Modeling Input/Output Data Summary")
        Writer2.WriteLine()
        'Write the chemical data
        ExportReport_ChemicalData(Writer2)

        Writer2.WriteLine("Inputs: use pattern and application rate")
        Writer2.WriteLine("=================================================================")
        Writer2.WriteLine("    use pattern | " & strUsePattern)

        Dim iApps, ic As Integer
        ' Inputs are echoed only for RQ modeling. Otherwise the report goes straight from the use
        ' pattern line to the outputs.
        If blnRQModeling Then
            If UsePattern = 40 Then
                strContent = FFD(txtHolding.Text, 15, 5)
                Writer2.WriteLine(strContent & " | " & "water-holding period (day)")
                If ObnWaterbody_DWA.Checked Then
                    strContent = FFD(TxtRiceDrift.Text, 15, 5)
                    Writer2.WriteLine(strContent & " | " & "spray drift factor")
                End If
            End If

            If Chk2CropCycle.Checked Then
                Writer2.WriteLine("       Multiple | crop seasons for pesticide application")
                Writer2.WriteLine(FDstr(days_cropseason, 15, True, " ") & " | " & "length of each season (day)")
            End If
            'using daily data driven method
            If UsePattern >= 60 And ObnAdvAppl_Ag.Checked Then
                iApps = CInt(TxtApps2.Text)
                Writer2.WriteLine(FFD(iApps, 15, 5) & " | " & "the number of applications per season")
                For ic = 1 To iApps
                    strContent = FDstr(CStr(AppData(ic, 1)) & "-" & CStr(AppData(ic, 2)), 15, True, " ")
                    Writer2.WriteLine(strContent & " | " & "date (day-month) for application#" & CStr(ic))

                    strContent = FDstr(AppData(ic, 6), 15, True, " ")
                    Writer2.WriteLine(strContent & " | " & "rate (kg/ha) for application#" & CStr(ic))

                    ' The shared CAM field is overwritten per application, so after the loop it
                    ' holds the last application's method.
                    CAM = AppData(ic, 4)
                    Writer2.WriteLine(FDstr(CAM, 15, True, " ") & " | " & "method (CAM) for application#" & _
                                      CStr(ic))

                    ' Incorporation depth is written for methods 4 to 9 here. The single-rate
                    ' branch below writes DEPI only for methods 4 to 7.
                    If CAM >= 4 And CAM <= 9 Then
                        Writer2.WriteLine(FDstr(AppData(ic, 5), 15, True, " ") & " | " &
                                          "incorporation depth (cm) for application#" & CStr(ic))
                    End If

                    If CAM = 7 Then
                        Writer2.WriteLine(FDstr(AppData(ic, 8), 15, True, " ") & " | " &
                                          "t-band split for application#" & CStr(ic))
                    End If

                    Writer2.WriteLine(FDstr(AppData(ic, 7), 15, True, " ") & " | " &
                                      "application efficiency for application#" & CStr(ic))
                    Writer2.WriteLine(FDstr(AppData(ic, 9), 15, True, " ") & " | " &
                                      "spray drift fraction for application#" & CStr(ic))
                Next
            Else
                If UsePattern = 20 Then
                    ' Here the whole "label | value" text goes through FDstr, unlike the other
                    ' rows, which pad only the value.
                    Writer2.WriteLine(FDstr("DtD use pattern | " & CbxUsePattern_DtD.SelectedItem.ToString(),
                                            15, True, " "))
                    Writer2.WriteLine(FDstr(TxtLabelRate_DtD.Text, 15, True, " ") & " | " & LblLabelRate_DtD.Text)
                    Writer2.WriteLine(FDstr(TxtInterval_DtD.Text, 15, True, " ") & " | " & "application interval (day)")
                    Writer2.WriteLine(FDstr(TxtWashoff_DtD.Text, 15, True, " ") & " | " & "washoff coefficient")
                    Writer2.WriteLine(FDstr(txtf1_DtD.Text, 15, True, " ") & " | " & "neighborhood dilution")
                    Writer2.WriteLine(FDstr(txtf3_DtD.Text, 15, True, " ") & " | " & "WWTP delivery factor")

                ElseIf UsePattern = 30 And obnUseConc.Checked Then
                    strContent = FDstr(txtUseConc.Text, 15, True, " ")
                    Writer2.WriteLine(strContent & " | " & "the target concentration in water for each " &
                                      "application (ppb)")
                Else
                    strContent = FFD(txtSingleRate.Text, 15, 5)
                    Writer2.WriteLine(strContent & " | " & "the maximum label rate for a single application " &
                                      "(kg/ha)")

                    strContent = FFD(txtApps.Text, 15, 5)
                    ' The Substring drops the label's first five characters and its last one, so
                    ' lblAPPS.Text must be at least six characters long. A 20-character label
                    ' yields its characters 6 through 19.
                    Writer2.WriteLine(strContent & " | " & "the maximum " & lblAPPS.Text.Substring(5,
                                                                                                   lblAPPS.Text.Length - 6))

                    ' An interval is meaningful only between applications, so it is skipped for a
                    ' single application.
                    If UseApps > 1 Then
                        strContent = FDstr(UseInterval, 15, True, " ")
                        Writer2.WriteLine(strContent & " | " & "the minimum application interval (day)")
                    End If

                    strContent = FDstr(CStr(DD1stAPP) & "-" & CStr(MM1stAPP), 15, True, " ")
                    Writer2.WriteLine(strContent & " | " & "date of first application (dd-mm)")


                    ' Efficiency, drift and method are echoed only for the agricultural patterns
                    ' above 50.
                    If UsePattern > 50 Then
                        Writer2.WriteLine(FDstr(txtAPPEFF.Text, 15, True, " ") & " | " & "application efficiency")
                        Writer2.WriteLine(FDstr(txtDRIFT.Text, 15, True, " ") & " | " & "spray drift fraction")
                        Writer2.WriteLine(FDstr(CAM, 15, True, " ") & " | " & "application method")
                        If CAM >= 4 And CAM <= 7 Then
                            Writer2.WriteLine(FDstr(DEPI, 15, True, " ") & " | " & LblDEPI.Text)
                        End If
                    End If
                End If
            End If

            ' The rice paddy section is skipped when the DWA water body option is selected.
            If UsePattern = 40 And ObnWaterbody_DWA.Checked = False Then
                Writer2.WriteLine()
                Writer2.WriteLine("Inputs: additional parameters for rice paddy")
                Writer2.WriteLine("=================================================================")
                If chkCArice.Checked Then
                    Writer2.WriteLine(FDstr("USEPA default", 15, True, " ") & " | " & "rice parameters")
                Else
                    Writer2.WriteLine(FDstr(txtRiceDepth2.Text, 15, True, " ") & " | " & "permanent flood depth (m)")
                    If ChkRiceDepth1.Checked Then
                        Writer2.WriteLine(FDstr(txtRiceDepth1.Text, 15, True, " ") & " | " & "initial flood depth (m)")
                    End If
                End If
            End If

            'urban water scenario inputs
            If UsePattern = 50 Then
                Writer2.WriteLine()
                Writer2.WriteLine("Inputs: treated fractions and other parameters")
                Writer2.WriteLine("=================================================================")
                ' The "0.000%" format multiplies by 100, so a fraction of 0.12345 prints as
                ' "12.345%".
                Writer2.WriteLine(FDstr(Format(f1t, "0.000%"), 15, True, " ") & " | " & "pervious surface, without dry-weather runoff")
                Writer2.WriteLine(FDstr(Format(f2t, "0.000%"), 15, True, " ") & " | " & "impervious surface, without dry-weather runoff")
                Writer2.WriteLine(FDstr(Format(f3t, "0.000%"), 15, True, " ") & " | " & "pervious surface, with dry-weather runoff")
                Writer2.WriteLine(FDstr(Format(f4t, "0.000%"), 15, True, " ") & " | " & "impervious surface, with dry-weather runoff")
                If ftIMPby > 0 Then
                    Writer2.WriteLine(FDstr(Format(ftIMPby, "0.000%"), 15, True, " ") & " | " & "impervious surface not directly connected to street gutter")
                End If

                If chkAppExtent.Checked Then
                    Writer2.WriteLine("            Yes | " &
                                      "Application extent adjustment for residential insecticide uses")
                End If
            End If

            If UsePattern > 50 Then
                Writer2.WriteLine()
                Writer2.WriteLine("Inputs: additional parameters for agricultural crops")
                Writer2.WriteLine("=================================================================")
                If chkPRZMdefault.Checked Then
                    Writer2.WriteLine(FDstr("USEPA default", 15, True, " ") & " | crop-related parameters")
                Else
                    Writer2.WriteLine(FFD(FEXTRC, 15, 3) & " | foliar extraction (1/cm)")
                    Writer2.WriteLine(FFD(PLVKRT, 15, 3) & " | volatilization rate from foliage (1/day)")
                    Writer2.WriteLine(FFD(PLDKRT, 15, 3) & " | decay rate on foliage (1/day)")
                    Writer2.WriteLine(FFD(UPTKF, 15, 3) & " | plant uptake factor")
                End If

                If ChkAppTiming.Checked Then
                    Writer2.WriteLine(FDstr(TxtRainWindow.Text, 15, True, " ") & " | " & "intolerable window for rainfall/runoff events (day)")
                End If

                If UseInterval_YEAR > 1 Then
                    strContent = FDstr(UseInterval_YEAR, 15, True, " ")
                    Writer2.WriteLine(strContent & " | " & "applications every N years")
                End If

                If chkVFS.Checked Then
                    Writer2.WriteLine(FDstr(txtVL.Text, 15, True, " ") & " | " &
                                      "width of vegetative filter strip (ft)")
                End If

                If ObnWaterbody_Custom.Checked Then
                    Writer2.WriteLine(FDstr(strWaterbody, 15, True, " ") & " | " & "receiving water scenario")
                End If


                If chkModifyPTA.Checked Then
                    Writer2.WriteLine(FFD(txtModifyPTA.Text, 15, 3) & " | fractional treated area")
                End If
            End If
        End If

        Dim reader3 As StreamReader
        ' In EEC mode the outputs come entirely from EEC_summary.txt, a relative path resolved
        ' against the current directory. PRZM_Run restores that directory to APPPath after each
        ' run.
        If MenuModel4EEC.Checked Or ObnWaterbody_DWA.Checked Then
            Writer2.WriteLine()
            reader3 = New StreamReader("EEC_summary.txt")
            Do While reader3.EndOfStream = False
                Writer2.WriteLine(reader3.ReadLine())
            Loop
            reader3.Close()

        Else

            Dim i1, i2, k, LastK As Integer
            Dim strErr, item, aItem As String
            strErr = Nothing
            k = 0
            ' Pass 1 reports the water column and pass 2 the benthic region; second index 1 or 2
            ' of INDICATOR, RQ and RECOMID selects the region. Exit For ends the loop before any
            ' benthic values when sediment reporting is off.
            For i1 = 1 To 2
                Writer2.WriteLine()
                If i1 = 1 Then
                    Writer2.WriteLine("Outputs: water column")
                    Writer2.WriteLine("=================================================================")
                Else
                    Writer2.WriteLine("Outputs: benthic region")
                    Writer2.WriteLine("=================================================================")
                    If blnSEDReporting = False Then
                        Writer2.WriteLine("evaluation for benthic region is not needed.")
                        Exit For
                    End If
                End If

                'runoff, soil solubility, persistence, EEC, RQ, in water
                strContent = FDstr(strRecom(INDICATOR(1, i1)), 15, True, " ")
                Writer2.WriteLine(strContent & " | " & "soil-runoff potential")

                strContent = FDstr(strRecom(INDICATOR(2, i1)), 15, True, " ")
                Writer2.WriteLine(strContent & " | " & "aquatic persistence")

                strContent = FDstr(strRecom(INDICATOR(3, i1)), 15, True, " ")
                Writer2.WriteLine(strContent & " | " & "aquatic toxicity")

                If blnRQModeling Then
                    ' RQ(0, region) is the parent or total value and RQ(1..nDeg, region) the
                    ' degradates'. The ", total" suffix is added only when degradates exist.
                    strContent = FDstr(FLuo(RQ(0, i1)), 15, True, " ")
                    strContent = strContent + " | " & "risk quotient"
                    If nDeg > 0 Then
                        strContent = strContent + ", total"
                    End If
                    Writer2.WriteLine(strContent)
                    For i2 = 1 To nDeg
                        strContent = FDstr(FLuo(RQ(i2, i1)), 15, True, " ")
                        Writer2.WriteLine(strContent & " | " & "risk quotient, " & CHEMNAMEs(i2))
                        ' When a region's result is 50, degradates with an RQ above 0.1 are
                        ' remembered for naming in the overall result.
                        If RECOMID(i1) = 50 Then
                            If RQ(i2, i1) > 0.1 Then
                                AddUniqueArraylist(arrTemp, CHEMNAMEs(i2))
                            End If
                        End If
                    Next
                Else
                    strContent = "            N/A | risk quotient (RQ calculation is not required)"
                    Writer2.WriteLine(strContent)
                End If

                item = dataRecom(CInt(RECOMID(i1) / 10), 0)
                Writer2.WriteLine(FDstr(item, 15, True, " ") & " | " & "modeling result")

                ' Runs only for the water column with no degradates. It compares the RQ with
                ' solubility × 1000 / toxicity; for solubility 2 and toxicity 10 the threshold is
                ' 200.
                If nDeg = 0 And i1 = 1 Then
                    'evaluate whether EEC exceeds the solubility
                    If RQ(0, i1) > PROPD(0, colSOL) * 1000 / PROPD(0, colTOX) Then
                        k = k + 1
                        strErr = strErr & "[" & CStr(k) & "] EEC exceeds the water solubility." & vbCr & vbCr
                    End If
                End If
            Next

            'RECOMID(1),(2) correspond to C,Fuc. In the following code, 1 represents the worst scenario
            Writer2.WriteLine()
            item = "Overall modeling results"
            If chkDegEval.Checked = False Then
                item = item & " (for parent AI only)"
            End If
            Writer2.WriteLine(item)
            Writer2.WriteLine("=================================================================")
            ' With sediment reporting on, the larger RECOMID of the two regions decides the
            ' overall result. For 30 and 50, LastK is 50 and row 5's description is used.
            LastK = RECOMID(1)
            If blnSEDReporting Then LastK = Max(RECOMID(1), RECOMID(2))
            item = dataRecom(CInt(LastK / 10), 1)
            ' For result 50, the description gets " for the AI", or "s for the AI and" followed by
            ' the collected names. The trailing comma is cut, so names A and B give "...s for the
            ' AI and A, B".
            If LastK = 50 Then
                If arrTemp.Count = 0 Then
                    item = item & " for the AI"
                Else
                    item = item & "s for the AI and"
                    For Each aItem In arrTemp
                        item = item & " " & aItem & ","
                    Next
                    item = item.Substring(0, item.Length - 1)
                End If
            End If

            Writer2.WriteLine(item)

            ' Degradate screening runs only when both checkboxes are cleared. A True return means
            ' the screening wrote something worth flagging, so a numbered note is added.
            If chkDegEval.Checked = False And ChkBLM.Checked = False Then
                If ExportReport_DegradateEval(Writer2, LastK) Then
                    k = k + 1
                    strErr = strErr & "[" & CStr(k) &
                        "] One or more pesticide degradates may have high " &
                        "potentials to cause aquatic toxicity. Refer to the initial screening results " &
                        "(at the end of the modeling report) for more information." & vbCr & vbCr
                End If
            End If

            If blnSedToxEstimate Then
                k = k + 1
                strErr = strErr & "[" & CStr(k) & "] One or more values of sediment toxicity are estimated from water toxicity. " &
                         "Please double check the data availability before finalizing the evaluation."
            End If
            ' k counts the notes, so the message box appears only when at least one note was
            ' added. No message box is shown in EEC mode.
            If k > 0 Then
                strErr = "PREM simulation finishes successfully, with the following message(s):" & vbCr & _
                         vbCr & strErr
                MsgBox(strErr, MsgBoxStyle.Information)
            End If
        End If

        Finally
            Writer2.Close()
        End Try
        Writer2 = Nothing
        ' The path is wrapped in quotes so Notepad receives it as one argument even with spaces.
        ' The process Id is kept in reportID2.
        reportID2 = Process.Start(BINPath & "notepad.exe", """" & sTempPath & sTempFileName & """").Id

    End Sub

    ''' <summary>
    ''' Writes the degradate screening section to pWriter and returns True when any degradate
    ''' instruction or long-term flag was found. RECOMIDfinal selects the closing advice.
    ''' </summary>
    Private Function ExportReport_DegradateEval(pWriter As StreamWriter, RECOMIDfinal As Integer) As Boolean
        Dim blnOutput As Boolean = False

        pWriter.WriteLine()
        pWriter.WriteLine("Initial screening results for degradates")
        pWriter.WriteLine("=================================================================")

        'evaluate whether the AI should be flagged; such discussion is available for "noCrop" use pattern only
        'if no degradates need further evaluation, this discussion should be skipped
        'also doesn't apply to nonstandard aquatic and rice screening
        'long-term degradates need consideration for aquatic and rice screening
        Dim mess, sComment As String
        mess = Nothing
        sComment = Nothing
        ' Use patterns below 20 get a fixed line and a False result, with no screening.
        If UsePattern < 20 Then
            'does not apply to non-standard use patterns
            mess = "Degradate evaluation is not needed for the pesticide product."
            pWriter.WriteLine(mess)
            Return blnOutput
        End If

        Dim blnDegradate, blnDegradateToxic, blnRegLongTerm As Boolean
        blnDegradate = False
        blnDegradateToxic = False
        blnRegLongTerm = False

        ' For patterns 30 and 40, short water-side half-lives trigger degradate instructions
        ' (aquatic photolysis below 1, the others below 5). Short soil half-lives only raise the
        ' long-term flag. The other patterns swap these roles.
        If UsePattern = 30 Or UsePattern = 40 Then
            If AQPHOT < 1 Then
                mess = mess & "Major degradates from aquatic photolysis, if they are very " &
                       "highly toxic." & Environment.NewLine
                blnDegradate = True
            End If
            If HYDRO < 5 Then
                mess = mess & "Major degradates from hydrolysis, if they are very " &
                       "highly toxic." & Environment.NewLine
                blnDegradate = True
            End If
            If AERO_W < 5 Then
                mess = mess & "Major degradates from aerobic aquatic metabolism, if they are very " &
                       "highly toxic." & Environment.NewLine
                blnDegradate = True
            End If
            If ANAER_W < 5 Then
                mess = mess & "Major degradates from anaerobic aquatic metabolism, if they are very " &
                       "highly toxic." & Environment.NewLine
                blnDegradate = True
            End If

            ' This flag only produces the comment written after the instructions. It does not add
            ' to mess.
            If AERO < 5 Or ANAER < 5 Then
                blnRegLongTerm = True
                sComment = "Some degrdates are formed by parent's quick degradation in soils. "
                sComment = sComment & "The AI should be flagged for future evaluation, if the new " &
                           "use patterns are proposed for terrestrial applications."
            End If
        Else
            If AERO < 5 Then
                mess = mess & "Major degradates from aerobic soil metabolism, if they are very " &
                       "highly toxic." & Environment.NewLine
                blnDegradate = True
            End If
            If ANAER < 5 Then
                mess = mess & "Major degradates from anaerobic soil metabolism, if they are very " &
                       "highly toxic." & Environment.NewLine
                blnDegradate = True
            End If

            If AQPHOT < 1 Or HYDRO < 5 Or AERO_W < 5 Or ANAER_W < 5 Then
                blnRegLongTerm = True

                sComment = "Some degrdates are formed by parent's quick degradation in water. "
                sComment = sComment & "The AI should be flagged for future evaluation, if the new " &
                           "use patterns are proposed for aquatic or rice applications."
            End If
        End If

        ' A toxicity level of 4 in either region adds an "Other" or "All" degradates line. It also
        ' clears the long-term flag, so sComment is not written, though the return value stays
        ' True through blnDegradateToxic.
        If INDICATOR(3, 1) = 4 Or INDICATOR(3, 2) = 4 Then
            blnDegradateToxic = True

            'overwrite the previous instructions
            If blnDegradate Then
                mess = mess & "Other major degradates, if they are very highly toxic AND " &
                       "more toxic than the parent compound." & Environment.NewLine
            Else
                mess = mess & "All major degradates, if they are very highly toxic AND " &
                       "more toxic than the parent compound." & Environment.NewLine
            End If

            blnRegLongTerm = False
        End If

        If blnDegradate Or blnDegradateToxic Then
            pWriter.WriteLine("The following degradates may need model-based evaluation:")
            ' A final result of 70 gets advice to defer evaluation; any other result gets
            ' instructions to prepare toxicity data.
            If RECOMIDfinal = 70 Then
                mess = mess &
                       "Since the modeling results do not support registration, degradate evaluation is not suggested " &
                       "at this time. But the initial screening results should be included in the evaluation report to " &
                       "facilitate the next round of data submission and evaluation." & vbCr & vbCr
            Else
                mess = mess &
                       "Please follow the above instructions to prepare degradate toxicity data and " &
                       "identify the degradates for model-based evaluation." & vbCr & vbCr
            End If
            pWriter.WriteLine(mess)
        Else
            pWriter.WriteLine("Degradate evaluation is not needed for the pesticide product.")
        End If

        If blnRegLongTerm Then
            ' Comparing a string to Nothing in Visual Basic treats Nothing as an empty string, so
            ' empty comments are skipped as well.
            If sComment <> Nothing Then
                pWriter.WriteLine(sComment)
            End If
        End If

        If blnDegradate Or blnDegradateToxic Or blnRegLongTerm Then blnOutput = True
        Return blnOutput

    End Function

    ''' <summary>
    ''' Writes the PRZM input with the writer chosen by the version and scenario checkboxes, then
    ''' runs the model. AppData here is the parameter passed in, not the form-level array the report
    ''' reads.
    ''' </summary>
    Private Sub PRZM_Run(strScenario As String, PRZMMetFileTemp As String, UseRateAdj As Single,
                         AppData(,) As Single, iDeg As Integer, Optional blnVFS As Boolean = False)
        If ObnPWC152.Checked Then
            WritePRZMINP502(strScenario, PRZMMetFileTemp, UseRateAdj, AppData, iDeg, blnVFS)
        Else
            If ChkSCNdwv4.Checked Then
                WritePRZMINP508_SCN2(strScenario, PRZMMetFileTemp, UseRateAdj, AppData, iDeg, blnVFS)
            Else
                WritePRZMINP508(strScenario, PRZMMetFileTemp, UseRateAdj, AppData, iDeg, blnVFS)
            End If
        End If

        ' Removes any PRZM5.ZTS from an earlier run before the executable starts.
        MyDeleteFile2(BINPath & "PRZM5.ZTS")
        ' The executable runs with BINPath as the working directory, and the directory is then set
        ' back to APPPath. Relative paths elsewhere, such as EEC_summary.txt, depend on that
        ' restore.
        My.Computer.FileSystem.CurrentDirectory = BINPath
        ' Wait = True blocks until PRZM exits, so the caller can read its output right after this
        ' returns.
        Call Shell(BINPath & exePRZM, AppWinStyle.Hide, True)
        My.Computer.FileSystem.CurrentDirectory = APPPath

    End Sub

    ''' <summary>
    ''' Same writer choice as PRZM_Run except that the SCN2 writer is never used. Nothing is
    ''' executed.
    ''' </summary>
    Public Sub BK_WritePRZMINP(strScenario As String, PRZMMetFileTemp As String, UseRateAdj As Single,
                           AppData(,) As Single, iDeg As Integer, Optional blnVFS As Boolean = False)
        If ObnPWC152.Checked Then
            WritePRZMINP502(strScenario, PRZMMetFileTemp, UseRateAdj, AppData, iDeg, blnVFS)
        Else
            WritePRZMINP508(strScenario, PRZMMetFileTemp, UseRateAdj, AppData, iDeg, blnVFS)
        End If

    End Sub

End Class
