' Builds a plain-text summary of model inputs and outputs, writes it to PREM.txt in the
' application folder and opens it in Notepad. ExportReport3 writes the header and chemical data,
' then the inputs that apply to the current UsePattern code. It then writes indicator and
' risk-quotient lines for the water column and benthic region, and finally the overall result. It
' calls ExportReport_DegradateEval to add degradate screening and uses its 0/1 return to number
' the closing messages. Everything is read from form-level state (UsePattern, RECOMID, RQ,
' INDICATOR, nDeg, CHEMNAMEs and the input controls), which the model run must already have
' filled. The option-button handler switches the form to the low-risk pattern.
Imports VB = Microsoft.VisualBasic

Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form

    'ver. 4.13

    Private Sub ExportReport3()
        ' Collects degradate names whose risk quotient exceeds 0.1 in any region whose result code
        ' is 50; the overall result line later lists them.
        Dim aList As New ArrayList

        ' SysFun.InputPath and InputName stay set after this sub and are reused at the end to open
        ' the finished report in Notepad.
        SysFun.InputPath = APPPath
        SysFun.InputName = "PREM.txt"
        If My.Computer.FileSystem.FileExists(SysFun.InputPath & SysFun.InputName) = True Then
            My.Computer.FileSystem.DeleteFile(SysFun.InputPath & SysFun.InputName)
        End If
        ' The writer is created before the Try, so a failure in the constructor skips the Finally;
        ' once inside, Finally always closes the writer, which flushes the text before Notepad
        ' opens it.
        Dim aWriter As New System.IO.StreamWriter(SysFun.InputPath & SysFun.InputName)
        Try

        Dim aLineData As String = Nothing

        aWriter.WriteLine(strPREM & ", Version " & SysFun.FF(Version, 3, 1, True, False))
        aWriter.WriteLine("Modeling Input/Output Data Summary")
        aWriter.WriteLine()

        ' pesticide name, ID and summary

        ExportReport_ChemicalData(aWriter)

        aWriter.WriteLine("Inputs: use pattern and application rate")
        aWriter.WriteLine("=================================================================")

        ' Hard-coded value strings such as "       Low-risk" are padded to 15 characters so they
        ' line up with the 15-wide fields that SysFun.FD produces.
        If obxHPattern.Checked = True Then
            aLineData = SysFun.FD(cbxHPattern.SelectedItem.ToString, 15, True, " ")
        Else
            aLineData = "       Low-risk"
        End If
        aLineData = aLineData & " | use pattern"
        aWriter.WriteLine(aLineData)

        ' Math.Min caps the index at 3, so every pattern code from 3 up (30, 40, 50, 51) reads the
        ' same IndicatorDes entry, while the low-risk code 1 reads entry 1.
        aLineData = SysFun.FD(IndicatorDes(Math.Min(UsePattern, 3)), 15, True, " ") & " | exposure risk to surface water (high/low)"
        aWriter.WriteLine(aLineData)

        ' The detailed use-pattern inputs are written only when a risk-quotient model run was
        ' made.
        If blnRQModeling = True Then
            ' use pattern specific
            If UsePattern = 50 Or UsePattern = 51 Then
                ' Codes 50 and 51 both print "Urban outdoor" instead of strUsePattern.
                aLineData = SysFun.FD("Urban outdoor", 15, True, " ") & " | modeling scenario"
            Else
                aLineData = SysFun.FD(strUsePattern, 15, True, " ") & " | modeling scenario"
            End If
            aWriter.WriteLine(aLineData)

            ' The water-holding period is written only for pattern 40.
            If UsePattern = 40 Then
                aLineData = SysFun.FD(UseHolding, 15, True, " ")
                aWriter.WriteLine(aLineData & " | water-holding period (day)")
            End If


            ' For pattern 30 with the concentration option chosen, the target concentration
            ' replaces the single label rate, and the application-extent line is then skipped.
            If UsePattern = 30 And obnUseConc.Checked Then
                aLineData = SysFun.FFD(UseConc, 15, 5)
                aWriter.WriteLine(aLineData & " | the target concentration in water for each application (kg/ha)")

            Else
                aLineData = SysFun.FFD(txtSingleRate.Text, 15, 5)
                aWriter.WriteLine(aLineData & " | the maximum label rate for a single application (kg/ha)")
                If frmUrbanModule.chkAppExtent.Checked = True Then
                    aWriter.WriteLine("            Yes | Application extent adjustment for residential insecticide uses")
                End If
            End If
            aLineData = SysFun.FD(UseApps, 15, True, " ")
            aWriter.WriteLine(aLineData & " | the maximum number of applications per season/year")

            ' The interval is written only when there is more than one application.
            If UseApps > 1 Then
                aLineData = SysFun.FD(UseInterval, 15, True, " ")
                aWriter.WriteLine(aLineData & " | the minimum application interval (day)")
            End If

            If UseInterval_YEAR > 1 Then
                aLineData = SysFun.FD(UseInterval_YEAR, 15, True, " ")
                aWriter.WriteLine(aLineData & " | applications every N years")
            End If

            ' The date is printed day first, e.g. day 5 and month 6 give "5-6".
            aLineData = SysFun.FD(DD1stAPP & "-" & MM1stAPP, 15, True, " ")
            aWriter.WriteLine(aLineData & " | date of first application (dd-mm)")

            ' land use composition for urban use pattern
            If UsePattern = 50 Then
                aWriter.WriteLine()
                aWriter.WriteLine("Inputs: treated area of each sub-region, in fraction of the urban watershed")
                aWriter.WriteLine("=================================================================")
                ' Each fraction is printed as a percentage with three decimals, e.g. 0.25 becomes
                ' "25.000%".
                aWriter.WriteLine(SysFun.FD(VB.Format(f1t, "0.000%"), 15, True, " ") & " | pervious surface, without dry-weather runoff")
                aWriter.WriteLine(SysFun.FD(VB.Format(f2t, "0.000%"), 15, True, " ") & " | impervious surface, without dry-weather runoff")
                aWriter.WriteLine(SysFun.FD(VB.Format(f3t, "0.000%"), 15, True, " ") & " | pervious surface, with dry-weather runoff")
                aWriter.WriteLine(SysFun.FD(VB.Format(f4t, "0.000%"), 15, True, " ") & " | impervious surface, with dry-weather runoff")
                ' The unconnected impervious fraction appears only when it is positive.
                If ftIMPby > 0 Then
                    aWriter.WriteLine(SysFun.FD(VB.Format(ftIMPby, "0.000%"), 15, True, " ") & " | impervious surface not directly connected to street gutter")
                End If

            End If

            ' Code 51 and any higher code get the additional-parameter block.
            If UsePattern > 50 Then
                ' advanced modeling
                aWriter.WriteLine()
                aWriter.WriteLine("Inputs: additional parameters")
                aWriter.WriteLine("=================================================================")

                aWriter.WriteLine(SysFun.FFD(txtAPPEFF.Text, 15, -1) & " | application efficiency")
                aWriter.WriteLine(SysFun.FFD(txtDRIFT.Text, 15, -1) & " | spray drift fraction")

                aWriter.WriteLine(SysFun.FFD(CAM, 15, 3) & " | application method")
                aWriter.WriteLine(SysFun.FFD(DEPI, 15, 3) & " | soil incorporation depth (cm)")

                ' The band fraction is written only when the application method is 7.
                If CAM = 7 Then
                    aWriter.WriteLine(SysFun.FFD(TBAND, 15, 3) & " | chemical fraction incorporated to the top 2cm soil")
                End If

                aWriter.WriteLine(SysFun.FFD(FEXTRC, 15, 3) & " | foliar extraction (1/cm)")
                aWriter.WriteLine(SysFun.FFD(PLVKRT, 15, 3) & " | volatilization rate from foliage (1/day)")
                aWriter.WriteLine(SysFun.FFD(PLDKRT, 15, 3) & " | decay rate on foliage (1/day)")
                aWriter.WriteLine(SysFun.FFD(UPTKF, 15, 3) & " | plant uptake factor")

                aWriter.WriteLine(SysFun.FFD(IPSCND, 15, 3) & " | post-harvest foliar pesticide disposition")

                If agpara.chkRunoffRestriction.Checked = True Then
                    aWriter.WriteLine(SysFun.FD(agpara.txtRunoffRestrictionDays.Text, 15, True, " ") & " | non-runoff period (day) after application")
                End If

                ' Shank depth and tarp-cut time are nested here, so they appear only when the VOC
                ' option is also checked.
                If chkVOC.Checked = True Then
                    aWriter.WriteLine(SysFun.FD(txtHENRY.Text, 15, True, " ") & " | Henry's law constant (dimensionless)")
                    aWriter.WriteLine(SysFun.FD(txtDAIR.Text, 15, True, " ") & " | air diffusion coefficient (cm2/day)")
                    aWriter.WriteLine(SysFun.FD(txtHEATHenry.Text, 15, True, " ") & " | heat of Henry (L/mol)")
                    If chkShank.Checked = True Then
                        aWriter.WriteLine(SysFun.FD(txtShankDepth.Text, 15, True, " ") & " | shank injection depth (inch)")
                    End If
                    If chkTarp.Checked = True Then
                        aWriter.WriteLine(SysFun.FD(txtTarpCutDay.Text, 15, True, " ") & " | Tarp-cut time (day)")
                    End If
                End If
                aWriter.WriteLine(SysFun.FD(cbxReceivingWaterScenario.SelectedItem.ToString, 15, True, " ") & " | receiving water scenario")

                If chkModifyPCA.Checked = True Then
                    aWriter.WriteLine(SysFun.FFD(txtModifyPCA.Text, 15, 3) & " | fractional treated area")
                End If

            End If
        End If

        ' The pass number i is the second index into INDICATOR, RQ and RECOMID: 1 for the water
        ' column, 2 for the benthic region.
        For i As Integer = 1 To 2

            Dim k As Integer

            aWriter.WriteLine()
            If i = 1 Then
                aWriter.WriteLine("Outputs: water column")
                aWriter.WriteLine("=================================================================")
            Else
                aWriter.WriteLine("Outputs: benthic region")
                aWriter.WriteLine("=================================================================")

                ' Without sediment reporting the loop ends after the benthic heading, so no
                ' benthic indicators, quotients or result line are written.
                If blnSEDReporting = False Then
                    aWriter.WriteLine("evaluation for adsorbed phase is not required.")
                    Exit For
                End If

            End If

            aLineData = SysFun.FD(IndicatorDes(INDICATOR(1, i)), 15, True, " ")
            aWriter.WriteLine(aLineData & " | soil-runoff potential (based on SOL, KOC, FD, and use pattern)")

            aLineData = SysFun.FD(IndicatorDes(INDICATOR(2, i)), 15, True, " ")
            aWriter.WriteLine(aLineData & " | aquatic persistence (based on half-lives in aquatic system)")

            aLineData = SysFun.FD(IndicatorDes(INDICATOR(3, i)), 15, True, " ")
            aWriter.WriteLine(aLineData & " | aquatic toxicity")

            ' Quotients are shown only for result codes 30, 50 and 70; other codes print an N/A
            ' line.
            If RECOMID(i) = 30 Or RECOMID(i) = 50 Or RECOMID(i) = 70 Then
                ' show the RQ values
                Dim strDummy As String
                ' Small totals use SysFun.FS; otherwise the value is rounded to two decimals, e.g.
                ' 0.4567 gives Round(45.67) = 46, then 0.46.
                If RQ(0, i) < 0.01 Then
                    strDummy = SysFun.FS(RQ(0, i), 15, 2, 2, True)
                Else
                    strDummy = SysFun.FF(Math.Round(RQ(0, i) * 100) / 100, 15, 2, True, True)
                End If

                aLineData = strDummy & " | risk quotient in the receiving water"
                If nDeg > 0 Then aLineData = aLineData & ", total"
                aWriter.WriteLine(aLineData)

                For k = 1 To nDeg

                    ' The choice of format for each degradate line follows the total RQ(0, i), not
                    ' RQ(k, i), so all lines in a region use the same style.
                    If RQ(0, i) < 0.01 Then
                        strDummy = SysFun.FS(RQ(k, i), 15, 2, 2, True)
                    Else
                        strDummy = SysFun.FF(Math.Round(RQ(k, i) * 100) / 100, 15, 2, True, True)
                    End If
                    aWriter.WriteLine(strDummy & " | risk quotient in the receiving water, " & CHEMNAMEs(k))

                    ' With result 50 in both regions, names are gathered from both passes into the
                    ' one list.
                    If RECOMID(i) = 50 Then
                        ' find out if a degradate concentration higher than 0.1 (high exposure risk)
                        If RQ(k, i) > 0.1 Then SysFun.AddUniqueArraylist(aList, CHEMNAMEs(k))
                    End If
                Next
            Else
                aLineData = "            N/A | risk quotient (RQ calculation is not required)"
                aWriter.WriteLine(aLineData)
            End If

            ' The result code divided by 10 picks the RecomDes row (30 gives 3, 50 gives 5, 70
            ' gives 7); column 0 holds the per-region wording and column 1 the overall wording
            ' used below.
            aLineData = RecomDes(CInt(RECOMID(i) / 10), 0)

            aWriter.WriteLine(SysFun.FD(aLineData, 15, True, " ") & " | modeling result")

        Next

        aWriter.WriteLine()
        Dim strDummy2 As String

        strDummy2 = "Overall modeling results"
        ' An unchecked degradate option marks the results as parent-only, and the degradate
        ' screening below runs only in that case.
        If chkDegEval.Checked = False Then strDummy2 = strDummy2 & " (for parent AI only)"
        aWriter.WriteLine(strDummy2)
        aWriter.WriteLine("=================================================================")

        ' assign the modeling result
        Dim RECOMIDfinal As Integer = RECOMID(1)

        'ver 4.13
        If blnSEDReporting = True Then RECOMIDfinal = Math.Max(RECOMID(1), RECOMID(2))

        ' The final code is the water-column code unless benthic reporting is on; then the larger
        ' code wins, e.g. 30 and 50 give 50.
        aLineData = RecomDes(CInt(RECOMIDfinal / 10), 1)
        ' For code 50 the text either ends " for the AI" or is pluralised and lists the flagged
        ' degradates, e.g. list {A, B} gives "...s for the AI and A, B".
        If RECOMIDfinal = 50 Then
            If aList.Count = 0 Then
                aLineData = aLineData & " for the AI"
            Else
                aLineData = aLineData & "s for the AI and"
                For Each aI As String In aList
                    aLineData = aLineData & " " & aI & ","
                Next
                ' Removes the comma left after the last name.
                aLineData = aLineData.Substring(0, aLineData.Length - 1)
            End If

        End If

        aWriter.WriteLine(aLineData)

        ' Cleared so that, if no degradate message is set, the sediment message at 253 starts from
        ' an empty string.
        aLineData = Nothing
        ' nFlagged numbers the messages shown to the user; the screening call returns only 0 or 1,
        ' so the sediment message is numbered 1 or 2.
        Dim nFlagged As Integer = 0
        If chkDegEval.Checked = False Then
            nFlagged = ExportReport_DegradateEval(aWriter, RECOMIDfinal)
            If nFlagged = 1 Then aLineData = "[" & nFlagged & "] One or more pesticide degradates may have high potentials to cause aquatic toxicity. Refer to the initial screening results (at the end of the modeling report) for more information." & vbCr & vbCr
        End If
        'ver 4.13
        If blnSedToxEstimate = True Then
            nFlagged = nFlagged + 1
            aLineData = aLineData & "[" & nFlagged & "] One or more values of sediment toxicity are estimated from water toxicity. Please double check the data availability before finalizing the evaluation."

        End If
        ' The message box appears only when at least one message was added.
        If nFlagged > 0 Then
            aLineData = "PREM simulation finishes successfully, with the following message(s):" & vbCr & vbCr & aLineData
            MsgBox(aLineData, MsgBoxStyle.Information)
        End If

        Finally
        aWriter.Close()
        aWriter = Nothing
        End Try

        ' Notepad is started after the writer is closed in Finally, and its process Id is kept in
        ' reportID2.
        reportID2 = Process.Start("notepad.exe", SysFun.InputPath & SysFun.InputName).Id


    End Sub
    ''' <summary>
    ''' Writes the degradate screening section and returns 1 when any of the three flags is set,
    ''' otherwise 0. Which half-lives are checked depends on whether the pattern is 30/40 or another
    ''' pattern of 30 and above.
    ''' </summary>
    Private Function ExportReport_DegradateEval(ByVal pWriter As System.IO.StreamWriter, RECOMIDfinal As Integer) As Integer

        ExportReport_DegradateEval = 0

        pWriter.WriteLine()
        pWriter.WriteLine("Initial screening results for degradates")
        pWriter.WriteLine("=================================================================")
        Dim strDummy As String = Nothing
        Dim strDummy2 As String = Nothing
        ' Codes below 30, such as the low-risk code 1, write only the not-needed line and return
        ' 0.
        If UsePattern < 30 Then
            strDummy = "Degradate evaluation is not needed for the pesticide product."
            pWriter.WriteLine(strDummy)
            Return ExportReport_DegradateEval
        End If

        Dim bln1, bln2, bln3 As Boolean

        bln1 = False
        bln2 = False
        bln3 = False

        ' For patterns 30 and 40, water-process half-lives list the degradates, while soil
        ' half-lives below 5 only raise the future-evaluation note held in strDummy2.
        If UsePattern = 30 Or UsePattern = 40 Then
            If AQPHOT < 1 Then strDummy = strDummy & "Major degradates from aquatic photolysis, if they are very highly toxic." & System.Environment.NewLine
            If HYDRO < 5 Then strDummy = strDummy & "Major degradates from hydrolysis, if they are very highly toxic." & System.Environment.NewLine

            '-- ver 4.09 add checks for aero_w, anaer_w
            If AERO_W < 5 Then strDummy = strDummy & "Major degradates from aerobic aquatic metabolism, if they are very highly toxic." & System.Environment.NewLine
            If ANAER_W < 5 Then strDummy = strDummy & "Major degradates from anaerobic aquatic metabolism, if they are very highly toxic." & System.Environment.NewLine

            ' strDummy starts as Nothing, so bln1 is set only when at least one line was appended
            ' above.
            If strDummy IsNot Nothing Then bln1 = True


            ' check to see -- modify 4.09
            If AERO < 5 Or ANAER < 5 Then
                bln3 = True
                strDummy2 = "Some degrdates are formed by parent's quick degradation in soils. "
                strDummy2 = strDummy2 & "The AI should be flagged for future evaluation, if the new use patterns are proposed for terrestrial applications."
            End If

        Else
            ' For the other patterns the roles swap: soil metabolism lists degradates and water
            ' processes raise the future-evaluation note.
            If AERO < 5 Then strDummy = strDummy & "Major degradates from aerobic soil metabolism, if they are very highly toxic." & System.Environment.NewLine
            If ANAER < 5 Then strDummy = strDummy & "Major degradates from anaerobic soil metabolism, if they are very highly toxic." & System.Environment.NewLine
            If strDummy IsNot Nothing Then bln1 = True

            ' -- modify 4.07
            If AQPHOT < 1 Or HYDRO < 5 Or AERO_W < 5 Or ANAER_W < 5 Then
                bln3 = True
                strDummy2 = "Some degrdates are formed by parent's quick degradation in water. "
                strDummy2 = strDummy2 & "The AI should be flagged for future evaluation, if the new use patterns are proposed for aquatic or rice applications."
            End If

        End If

        '********************************************
        ' check aquatic toxicity
        If INDICATOR(3, 1) = 4 Or INDICATOR(3, 2) = 4 Then
            ' A toxicity indicator of 4 in either region sets bln2, adds an "other" or "all"
            ' degradates line depending on bln1, and then clears bln3 so the future-evaluation
            ' note is not printed.
            bln2 = True
            ' ver. 3.26
            If bln1 = True Then
                strDummy = strDummy & "Other major degradates, if they are very highly toxic AND more toxic than the parent compound." & System.Environment.NewLine
            Else
                strDummy = strDummy & "All major degradates, if they are very highly toxic AND more toxic than the parent compound." & System.Environment.NewLine
            End If

            ' overlook queries flagging AI for future evaluation
            bln3 = False

        End If
        ' go print information
        If bln1 = True Or bln2 = True Then
            pWriter.WriteLine("The following degradates may need model-based evaluation:")
            ' A final result code of 70 replaces the preparation instructions with advice to keep
            ' the screening results for the next submission.
            If RECOMIDfinal = 70 Then
                strDummy = strDummy & "Since the modeling results do not support registration, degradate evaluation is not suggested at this time. But the initial screening results should be included in the evaluation report to facilitate the next round of data submission and evaluation." & vbCr & vbCr
            Else
                strDummy = strDummy & "Please follow the above instructions to prepare degradate toxicity data and identify the degradates for model-based evaluation." & vbCr & vbCr
            End If
            ' The trailing vbCr pair plus WriteLine's own line end leaves blank space after the
            ' list.
            pWriter.WriteLine(strDummy)

        Else
            pWriter.WriteLine("Degradate evaluation is not needed for the pesticide product.")
        End If

        If bln3 = True Then
            ' strDummy2 is only set in branches that also set bln3, so this line prints whenever
            ' bln3 survived the toxicity check.
            If strDummy2 <> Nothing Then pWriter.WriteLine(strDummy2)
        End If

        ' Any flag returns 1, so the caller's message counter never starts above 1.
        If bln1 = True Or bln2 = True Or bln3 = True Then Return 1

        Return ExportReport_DegradateEval
    End Function

    Private Sub obxMPattern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles obxMPattern.CheckedChanged
        ' Acts only when the option becomes checked. It disables the rate, drift, receiving-water
        ' and pattern-list controls and sets the low-risk state (UsePattern 1, strUsePattern
        ' "low") that the report reads later. Unchecking re-enables nothing here.
        If obxMPattern.Checked = True Then
            cbxHPattern.Enabled = False
            grbRate.Enabled = False
            grpDRIFT.Enabled = False
            grpReceivingWaterScenario.Enabled = False

            blnCoastUsePattern = False
            strUsePattern = "low"
            UsePattern = 1
        End If

    End Sub


End Class
