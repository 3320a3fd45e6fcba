Imports PREM.SysFun
Imports PREM.TableFun
Imports System.Math
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports DAO

Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form

    '--main evaluation routine: screen input data, run the models and print the report
    Private Sub PREM_Main()

        PREM_Ini(False, False, True)

        Dim strN As String = Nothing

        '+++adjust parameter for specific use patterns without product label info
        OC1 = 1 : CLAY1 = 0 : SAND1 = 0
        '--end adjust param

        Dim rs As DAO.Recordset

        Select Case UsePattern
            Case 1 '--greenhouse
                chkVOC.Checked = False

            Case 30, 40 '--water body use/ foggers for ground surface
                chkVOC.Checked = False '--this option is irrelevant to the aquatic/foggers evaluation

            Case Else
                '--need to retrieve house-hold parameters from the information included in the use pattern
                rs = dbase.OpenRecordset("select * from usepattern where UsePattern=" & UsePattern)
                OC1 = rs.Fields("OC1").Value
                CLAY1 = rs.Fields("CLAY1").Value
                SAND1 = rs.Fields("SAND1").Value
                rs.Close() : rs = Nothing
        End Select

        If chkKD.Checked = True Then
            '+++added 04.20.2009
            strN = txtKD.Text
            Dim strSplit2() As String
            strSplit2 = strN.Split(",".ToCharArray, 2, StringSplitOptions.RemoveEmptyEntries)
            ' txtKD must hold two comma-separated values, soil first and water second. With a
            ' split count of 2, everything after the first comma goes to KDwater. With only one
            ' value, KDwater keeps its previous value.
            KDsoil = strSplit2(0)
            If strSplit2.Length > 1 Then KDwater = strSplit2(1)

        End If

        '--screening input data and calc EEC, RQ for constant-application rate
        If (PREM_ErrorHandle() = -1) Then Exit Sub 'terminate if errors are detected in the input data

        '--fill parent and degradate PROP
        If (FillPROP() = -1) Then Exit Sub

        '--depend on parent only
        FillINDICATOR_Stage1()
        ' And binds tighter than Or, so the sediment condition counts only when blnSEDReporting is
        ' True. The water condition counts on its own.
        Dim blnMarineExposure As Boolean = (INDICATOR(1, 1) = 3 And INDICATOR(2, 1) > 1) Or _
                                       blnSEDReporting And (INDICATOR(1, 2) = 3 And INDICATOR(2, 2) > 1)

        '--show first screen about product exposure potential based on physio-chemo properties
        If blnMarineExposure = True Then
            'this product may potentially have high aquatic exposures as estuarine/marine species.
            strN = "This product may have HIGH exposure potentials to marine/estuarine species according to the physicochemical properties." & vbCr & vbCr
            strN = strN & "Please consider toxicity data for both freshwater and marine/estuarine species (e.g., mysid shrimp, sheepshead minnow) " & _
                "in the calculation of TOX and TOXSED." & vbCr & vbCr

        ElseIf blnCoastUsePattern = True Then
            strN = "This product may have HIGH exposure potentials to marine/estuarine species according to its use pattern." & vbCr & vbCr
            strN = strN & "If the product label restricts its use in estuarine areas, only consider freshwater toxicity data in the calculation of TOX and TOXSED." & vbCr & vbCr
            strN = strN & "Otherwise, please consider toxicity data for both freshwater and marine/estuarine species (e.g., mysid shrimp, sheepshead minnow)." & vbCr & vbCr

        Else '--no marine/estuarine exposure
            strN = "This product may have LOW exposure potentials to marine/estuarine species. " & vbCr & vbCr
            strN = strN & "Only consider toxicity data for freshwater species in the calculation of TOX and TOXSED" & vbCr & vbCr

        End If
        strN = strN & "[Yes] to continue the evaluation" & vbCr
        strN = strN & "[No] to exit the evaluation and update input data."
        ' Any answer other than Yes, including closing the box, stops the evaluation.
        If MsgBox(strN, MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub

        '----restore emerse and VFSMOD modeling flag
        INDICATOR(5, 1) = 3
        INDICATOR(5, 2) = 3

        Dim id As Integer
        For id = 1 To 2
            'call MakeRecom3 to evaluate what is the potential result if modeling is done with EEC ~ RQ
            MakeRecom3(id)
            'check if RQ modeling is needed by checking recommendationID ~ 70
            If RECOMID(id) = 70 Then
                ' One medium needing modeling is enough to run the models for both.
                blnRQModeling = True : Exit For
            End If

        Next id

        '--force agricultural RQ to be calculated for test
        If UsePattern = 30 Or UsePattern = 40 Then blnRQModeling = True

        '--Enter the scope of modeling if applicable. 
        '--Conduct RQ calculation based on the modeling results
        If blnRQModeling = False Then
            '--no need to go through further calc

        Else 'blnRQ_Modeling=True

            '--update PROP and INDICATORS based on the modeling input
            If (FillModelInput() = -1) Then Exit Sub 'terminate file if detect error in modeling input file
            ' Single quotes in the scenario name are doubled so the name stays inside the SQL
            ' string literal.
            AFIELD = myGetMDBValue(dbase, "receivingwater", "afield", "scenarioname='" & _
                      cbxReceivingWaterScenario.SelectedItem.ToString.Replace("'", "''") & "'")
            ' AFIELD is scaled by 1/10000. For example, 50000 from the table becomes 5.
            AFIELD /= 10000

            '--run fate simulation for the spatial evaluation
            If chkSpatial.Checked = True Then
                frmRunSpatial.CHEMNAME_P = CHEMNAME_P
                frmRunSpatial.nDeg = nDeg
                frmRunSpatial.APPPath = APPPath
                frmRunSpatial.DAYS = DAYS
                frmRunSpatial.ShowDialog()
                ' A spatial run ends the evaluation after its dialog closes, and no report is
                ' written.
                Exit Sub

            End If

            '======revise the calculation of drfit component for aquatic models=================================
            APPEFF = txtAPPEFF.Text
            DRIFTFRC = txtDRIFT.Text

            Dim DRIFTFRC12 As Single

            'offsite drift fraction is selected to be calculated. revise the drift fraction parameter
            If UsePattern <> 50 Then
                If cbxDrift.SelectedIndex = 0 And chkAgDrift.Checked = True Then
                    '=====revised agdrift drift fraction method====================
                    'calculate drift fraction
                    '2-8-2012 changed the equation to meet with agricultural TRED approach
                    DRIFTFRC12 = 1.2468 * Math.Pow(CSng(txtAgDriftBuffer.Text), -0.692)

                    ' When the result is above 0.05, DRIFTFRC keeps the value already read from
                    ' txtDRIFT.
                    If DRIFTFRC12 > 0.05 Then
                        MsgBox("The calculated drift fraction is larger than USEPA default value (0.05). The default value will be used." + vbCr + vbCr + _
                               "Test with >0.05 drift fraction can be done with user-specified value in the [Application Method] section of the program.")

                    Else 'drfitfrac12<=0.05

                        DRIFTFRC = DRIFTFRC12

                    End If

                End If
            End If
            '=====================================================================================================

            Select Case UsePattern
                ' Use patterns below 30 only show this message. Processing then continues to
                ' MakeRecom3 and the report.
                Case Is < 30
                    MsgBox("A system error!")

                Case 30      '--modify apprequent = method 2

                    strN = "Aquatic use will be simulated with receiving-water scenario of [" & cbxReceivingWaterScenario.SelectedItem.ToString & "]." & vbCr & vbCr
                    strN = strN & "[Yes] to continue." & vbCr & "[No] to edit the modeling scenario for water body."
                    If MsgBox(strN, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

                    '--execute aquatic module for surface pond and static 
                    Dim AppData(,) As Single = ConstructAppData()
                    AquaticMain(AppData)

                Case 40      '--for fogger evaluation
                    If (PFAMMain() = -1) Then Exit Sub

                Case Else
                    If PL6Main(False) = -1 Then
                        Exit Sub

                    ElseIf chkVTS.Checked = True Then
                        ' RQ is overwritten by each PL6Main call, so the conventional RQs must be
                        ' copied before PL6Main(True) runs.
                        Dim RQtmp(1, 1) As Single
                        RQtmp(0, 0) = RQ(0, 1) 'Conventional Soil
                        RQtmp(0, 1) = RQ(0, 2)
                        If (PL6Main(True) = -1) Then Exit Sub
                        RQtmp(1, 0) = RQ(0, 1) 'VTS
                        RQtmp(1, 1) = RQ(0, 2)

                        VFSprint(RQtmp)

                        MsgBox("VFS modeling has completed.")
                        ' The VTS path ends here and never reaches ExportReport3.
                        Exit Sub

                    End If
            End Select

            ' PTI has updated INDICATOR(5,·) from the modeled RQs, so recommendations are
            ' re-evaluated here.
            For id = 1 To 2
                'optional to update INDICATOR(5,ID) by calling MakeRecom3 once again
                MakeRecom3(id)
            Next id

        End If


        '--print report based on the given indicators and RQ values
        ExportReport3()

    End Sub


    '------print content of owqlog.csv to a report for VTS check
    Private Sub VFSprint(ByVal RQtmp(,) As Single)
        Dim sr As New System.IO.StreamReader(APPPath & "\VFSMOD\outputs\owqlog.csv")
        Dim strvalue As String = sr.ReadToEnd
        sr.Close()

        Dim strSplit() As String = Split(strvalue, vbCrLf) ' break all lines into array

        '--skip the header line and the last (empty) line
        Dim nEvent As Integer = strSplit.GetUpperBound(0) - 1
        Dim i As Integer
        Dim strSplit2() As String

        '--for source input
        Dim Q_sw_in, TSS_sw_in, Q_red, TSS_red, chem_sw_inw, chem_sw_in, chem_dp, chem_red As Double

        '--for transport out
        Dim chem_out_tot As Double = 0
        Dim chem_pass_tot As Double = 0
        Dim Q_pass_tot As Double = 0
        Dim TSS_pass_tot As Double = 0
        Dim Q_sw_in_tot As Double = 0
        Dim TSS_sw_in_tot As Double = 0
        Dim chem_sw_inw_tot As Double = 0
        Dim chem_sw_inc As Double = 0
        Dim chem_sw_inc_tot As Double = 0
        Dim chem_sw_in_tot As Double = 0
        Dim chem_infil, chem_sed, chem_deg As Double

        'mass balance check
        Dim mass_balance As Double = 0

        Dim curr_loss As Double = 0 'sum of losses and outflow
        Dim chem_out_sw, chem_out_skch, partition As Double
        Dim chem_dissolved_tot As Double = 0

        Dim owqlogout As System.IO.StreamWriter
        Dim temprecord As Double

        For i = 1 To nEvent

            ' RemoveEmptyEntries drops empty fields, so a blank cell shifts every later column.
            ' Fields 1 to 14 are read and field 0 is never used.
            strSplit2 = strSplit(i).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)

            Q_sw_in = CDbl(strSplit2(1))
            TSS_sw_in = CDbl(strSplit2(2))
            Q_red = CDbl(strSplit2(3))
            TSS_red = CDbl(strSplit2(4))
            chem_sw_inw = CDbl(strSplit2(5))
            chem_sw_inc = CDbl(strSplit2(6))
            chem_red = CDbl(strSplit2(7))
            chem_dp = CDbl(strSplit2(8))
            chem_sed = CDbl(strSplit2(9))
            chem_deg = CDbl(strSplit2(10))
            chem_out_sw = CDbl(strSplit2(11))
            chem_out_skch = CDbl(strSplit2(12))
            partition = CDbl(strSplit2(13))
            chem_infil = CDbl(strSplit2(14))

            ' curr_loss is cumulative across events, not per event.
            curr_loss += chem_deg + chem_infil + chem_out_sw + chem_out_skch

            Q_sw_in_tot += Q_sw_in

            TSS_sw_in_tot += TSS_sw_in

            chem_sw_inw_tot += chem_sw_inw

            chem_sw_inc_tot += chem_sw_inc

            chem_sw_in = chem_sw_inw + chem_sw_inc
            chem_sw_in_tot += chem_sw_in

            ' The dissolved share is 1/(1+partition). For example, partition 3 leaves 25%
            ' dissolved.
            chem_dissolved_tot += chem_sw_in / (1 + partition)

            '--this section calculates the outflow leaving the system
            chem_out_tot += chem_out_sw + chem_out_skch

            ' mass_balance adds, for every event, that event's input less that event's losses
            ' and sediment amount.
            mass_balance += chem_sw_in - (chem_deg + chem_infil + chem_out_sw + chem_out_skch) - chem_sed

            ' Reductions are percentages. For example, chem_red 40 lets 60% of the input pass.
            chem_pass_tot += (1 - chem_red / 100) * chem_sw_in
            Q_pass_tot += (1 - Q_red / 100) * Q_sw_in
            TSS_pass_tot += (1 - TSS_red / 100) * TSS_sw_in

        Next i

        owqlogout = New System.IO.StreamWriter(APPPath & "\VFSMOD\outputs\VFSsummary.csv")

        owqlogout.WriteLine(nEvent & ",#of event")

        ' These are Double divisions, so a file with no event rows gives NaN or Infinity here
        ' instead of raising an error.
        owqlogout.WriteLine(Q_sw_in_tot / nEvent)
        owqlogout.WriteLine(TSS_sw_in_tot / nEvent)

        temprecord = (1 - Q_pass_tot / Q_sw_in_tot) * 100
        owqlogout.WriteLine(temprecord)    'dQ
        temprecord = (1 - TSS_pass_tot / TSS_sw_in_tot) * 100
        owqlogout.WriteLine(temprecord)    'dTSS

        owqlogout.WriteLine(chem_sw_inw_tot / nEvent)
        owqlogout.WriteLine(chem_sw_inc_tot / nEvent)

        '--calc the percent of dP
        temprecord = (1 - chem_out_tot / chem_sw_in_tot) * 100
        owqlogout.WriteLine(temprecord & ",dP")

        owqlogout.WriteLine((1 - chem_pass_tot / chem_sw_in_tot) * 100)

        '--add reduction in EEC and RQ by VTS application
        '--calc the dEEC or relative reduction in percentage
        temprecord = (1 - RQtmp(1, 0) / RQtmp(0, 0)) * 100
        owqlogout.WriteLine(temprecord & ",dEECw")
        temprecord = (1 - RQtmp(1, 1) / RQtmp(0, 1)) * 100
        owqlogout.WriteLine(temprecord & ",dEECs")

        owqlogout.WriteLine(chem_dissolved_tot / (chem_sw_in_tot - chem_dissolved_tot))

        Dim tempstr As String

        tempstr = SysFun.FS(mass_balance / chem_sw_in_tot * 100, 10, 2, 2, True)
        owqlogout.WriteLine(tempstr & ",mass balance")

        owqlogout.Close()

    End Sub


    Private Sub MakeRecom3(ByVal mediaID As Integer)
        'query the indicatorID and recommendationID from dmatrix and compare with the current indicator codes
        '+++this evaluation should proceed based on ascending order of orderID

        Dim rsD As DAO.Recordset

        Dim ORDERID As Integer

        '--use ArrayList object to store orderid in dmatrix
        Dim AL As ArrayList

        Dim blnMatch As Boolean
        Dim currINDICATOR As Integer
        Dim INDICATORID As Integer
        Dim OPERATIONID As Integer
        Dim RESULTID As Integer
        Dim recomValue As Integer

        If UsePattern = 30 Or UsePattern = 40 Then
            '--aquatic and fogger uses: recommendation follows the exposure indicator
            Select Case INDICATOR(5, mediaID)
                Case 1
                    RECOMID(mediaID) = 30
                Case 2
                    RECOMID(mediaID) = 50
                Case 3
                    RECOMID(mediaID) = 70
            End Select

        Else
            ' Rules are grouped by ORDERID and tried in ascending order. Every row in a group must
            ' match, and the first group that matches fully sets RECOMID. If no group matches,
            ' RECOMID keeps its previous value.
            rsD = dbase.OpenRecordset("select distinct(ORDERID) from dmatrix order by ORDERID")

            AL = New ArrayList

            Do While rsD.EOF = False
                'form the AL object for recordset object
                ORDERID = CInt(rsD.Fields("ORDERID").Value)
                AL.Add(ORDERID)
                rsD.MoveNext()

            Loop

            blnMatch = True
            For Each ORDERID In AL
                ' The first pass closes the distinct-ORDERID recordset. Each later pass closes the
                ' previous group's recordset before the next one is opened.
                rsD.Close() : rsD = Nothing
                rsD = dbase.OpenRecordset("select * from dmatrix where ORDERID=" & ORDERID)
                Do While rsD.EOF = False
                    INDICATORID = CInt(rsD.Fields("INDICATORID").Value)

                    currINDICATOR = INDICATOR(INDICATORID, mediaID)
                    OPERATIONID = CInt(rsD.Fields("OPERATIONID").Value)
                    RESULTID = CInt(rsD.Fields("RESULTID").Value)
                    recomValue = CInt(rsD.Fields("RECOMID").Value)

                    Select Case OPERATIONID
                        Case -1
                            blnMatch = (currINDICATOR < RESULTID)
                        Case 0
                            blnMatch = (currINDICATOR = RESULTID)
                        Case 1
                            blnMatch = (currINDICATOR > RESULTID)

                    End Select

                    If blnMatch = False Then Exit Do
                    rsD.MoveNext()

                Loop

                'check if the ORDERID is found
                If blnMatch Then
                    ' recomValue comes from the last row read in the group, so every row of one
                    ' ORDERID is expected to carry the same RECOMID.
                    RECOMID(mediaID) = recomValue
                    rsD.Close() : rsD = Nothing
                    Exit Sub

                End If
            Next ORDERID

            rsD.Close() : rsD = Nothing

        End If

    End Sub

    Private Function PL6Main(ByVal blnVFS As Boolean) As Integer

        FEXTRC = 0.5
        PLVKRT = 0
        PLDKRT = 0
        UPTKF = 0
        IPSCND = 1
        DEPI = 4
        CAM = 2
        TBAND = 0
        '--reset tillage params at start 
        f1 = 0 : f2 = 0 : f3 = 0 : f4 = 0
        f1t = 0 : f2t = 0 : f3t = 0 : f4t = 0


        ' -1 means cancelled. The chosen module must change it for modeling to go on, and pattern
        ' 51 sets it directly.
        dialog_normalclose = -1

        Select Case UsePattern
            '10-23-2014 added guideline for urban module
            Case 50
                '+++call Urban module
                frmUrbanModule.ShowDialog()

            Case 51
                'call avg scenario
                f2 = 0.5 : f3 = 0.5 : f2t = 0.001 : f3t = 0.1
                dialog_normalclose = 1

            Case Else
                'call Agriculture module to fill in the tillage info.
                agpara.LoadAgPara(cbxDrift.SelectedIndex)

                If agpara.chkRunoffRestriction.Checked Then
                    blnRunoffRestriction = True
                    dayRunoffRestriction = CInt(agpara.txtRunoffRestrictionDays.Text)

                End If

                If agpara.chkUseInterval_YEAR.Checked Then UseInterval_YEAR = CInt(agpara.txtUseInterval_YEAR.Text)

                f1 = 0 : f2 = 0 : f3 = 1 : f4 = 0
                f1t = 0 : f2t = 0 : f3t = 1 : f4t = 0


        End Select

        ' Example: 2 applications with a 4-year interval give 2 × Floor(7.5) = 14 applications
        ' over 30 years.
        totApps = UseApps * Floor(30 / UseInterval_YEAR)

        If dialog_normalclose = -1 Then
            MsgBox("Evaluation is cancelled by user.", MsgBoxStyle.Information)
            Return -1

            '+++add VTS function 04.29.2010
        Else
            Dim AppData(,) As Single = ConstructAppData()
            Dim propmvar(nPROPinDB) As Single '--used for storing current record from DB
            Dim mvar_PRZM(2) As Double
            Dim mvar_VVWM(2) As Double
            Dim idEvent As Integer
            Dim CONC(,,) As Double

            ' The runoff restriction applies only to use patterns 60 and above.
            If (UsePattern >= 60 And blnRunoffRestriction) Then
                '+++adjust the met accordingly to apply runoff restriction
                Metadj_RunoffRestriction(APPPath & "PL6\", PRZMMetFile, AppData, dayRunoffRestriction)
                ' The suffix is added to the shared file name, so later runs read the adjusted met
                ' file.
                PRZMMetFile &= "RR"
            End If

            Array.Clear(mvar_VVWM, 0, mvar_VVWM.Length)
            Array.Clear(propmvar, 0, propmvar.Length)
            '10-23-2014
            ReDim CONC(nDeg, DAYS, 1)

            Array.Clear(CONC, 0, CONC.Length)
            'call the main model

            If nDeg > 0 Then
                For idEvent = 1 To nDeg
                    PL6Eval2(CONC, idEvent, propmvar, AppData, blnVFS)
                Next idEvent
            Else
                PL6Eval2(CONC, 0, propmvar, AppData, blnVFS)
            End If

            '--summarize results into RQs
            PTI(CONC)

            Return 1

        End If

    End Function

    '=========================================================================================================================

    Private Sub PTI(ByVal CONC(,,) As Double)
        'divide results of CONC by given TOX values, otherwise RQ would not be the peak value in the evaluation period
        Dim DAY As Integer
        Dim IDEG As Integer

        For DAY = 1 To DAYS
            For IDEG = 0 To nDeg
                ' Concentrations are divided by toxicity day by day before the peak is taken, so
                ' RQ is the peak of the daily ratios. A zero TOX or TOXSED gives Infinity.
                CONC(IDEG, DAY, 0) /= PROPD(IDEG, colTOX)
                CONC(IDEG, DAY, 1) /= PROPD(IDEG, colTOXSED)

            Next IDEG
        Next DAY

        '11-5-2014.output daily rates to a textfile for ecorisk calculation
        Dim owqdaily As New System.IO.StreamWriter(APPPath & "RQ.txt", False)

        ' Each column is 20 characters wide: water then sediment for the parent, then each
        ' degradate.
        Dim cString As String = SysFun.FD("RQ_aq_Parent", 20, True, " ") & _
                                SysFun.FD("RQ_sed_Parent", 20, True, " ")

        For IDEG = 1 To nDeg
            cString &= SysFun.FD("RQ_aq_Degradate" & IDEG, 20, True, " ") & _
                       SysFun.FD("RQ_sed_Degradate" & IDEG, 20, True, " ")

        Next IDEG

        owqdaily.WriteLine(cString)

        For DAY = 1 To DAYS
            cString = Nothing
            For IDEG = 0 To nDeg
                cString &= FS(CONC(IDEG, DAY, 0), 20, 2, 2, False) & _
                           FS(CONC(IDEG, DAY, 1), 20, 2, 2, False)
            Next IDEG
            owqdaily.WriteLine(cString)

        Next
        owqdaily.Close()
        owqdaily = Nothing


        Dim AQCONC(DAYS) As Double
        Dim SECONC(DAYS) As Double

        'now determine RQs for each degradate based on peak values
        For IDEG = 0 To nDeg
            'fill the daily values of this chemical
            For DAY = 1 To DAYS
                AQCONC(DAY) = CONC(IDEG, DAY, 0)
                SECONC(DAY) = CONC(IDEG, DAY, 1)
            Next DAY

            RQ(IDEG, 1) = STAT_1in10year(AQCONC, DAYS)
            RQ(IDEG, 2) = STAT_1in10year(SECONC, DAYS)

        Next IDEG

        '11-4-2014.new code to calc RQ of the sum of the degradates to FIFRA and FQPA value
        If nDeg > 0 Then
            Array.Clear(AQCONC, 0, AQCONC.Length)
            Array.Clear(SECONC, 0, SECONC.Length)


            For DAY = 1 To DAYS
                For IDEG = 0 To nDeg
                    AQCONC(DAY) += CONC(IDEG, DAY, 0)
                    SECONC(DAY) += CONC(IDEG, DAY, 1)

                Next IDEG
            Next DAY

            RQ(0, 1) = STAT_1in10year(AQCONC, DAYS)
            RQ(0, 2) = STAT_1in10year(SECONC, DAYS)
        End If

        'assign exposure potentials to water/sed
        If RQ(0, 1) > 0.5 Then
            INDICATOR(5, 1) = 3
        ElseIf RQ(0, 1) > 0.1 Then
            INDICATOR(5, 1) = 2
        Else : INDICATOR(5, 1) = 1
        End If

        If RQ(0, 2) > 0.5 Then
            INDICATOR(5, 2) = 3
        ElseIf RQ(0, 2) > 0.1 Then
            INDICATOR(5, 2) = 2
        Else : INDICATOR(5, 2) = 1
        End If

    End Sub

    '+++this function is replaced by FillPROP
    Private Function bk_FillPROP_PD() As Integer
        'purpose: fill identical PROP values to water and sed.
        'the water and degradate conc are modeled by default by PL6
        ReDim PROPD(nDeg, nPROPinDB + nPROPaux)
        ReDim RQ(nDeg, 2)

        Dim cname, strmsg As String
        Dim IPROP, IDeg, bkError As Integer
        Dim mvartmp() As Single
        Dim sumDK As Single = 0

        'always fill parent PROP from this method
        bkError = bk_FillPROP_P()
        If bkError = -1 Then Return -1

        If nDeg = 0 Then
            'do nothing
        Else
            '+++fill the value for degradate PROP.
            ReDim mvartmp(nPROPinDB + nPROPaux)
            For IDeg = 1 To nDeg
                cname = CHEMNAMEs(IDeg)
                mvartmp = getPROP(cname, IDeg)
                If mvartmp Is Nothing Then Return -1

                sumDK = 0

                For IPROP = colDKW To colDKF
                    If mvartmp(IPROP) = BIG Then mvartmp(IPROP) = 0
                    sumDK += mvartmp(IPROP)

                Next IPROP

                If sumDK = 0 Then
                    strmsg = "Data missing: molar formation fraction(s) for " & cname & vbCr & vbCr
                    strmsg &= "At least one non-zero DK value is required for degradate evaluation. Please check input data for this degradate (NOT the parent data showing in the current data editor) and try again."
                    MsgBox(strmsg, MsgBoxStyle.Critical)
                    Return -1

                End If


                If mvartmp(colSOL) = BIG Then mvartmp(colSOL) = SOL 'USEPAOW hardwired missing solubility

                If mvartmp(colKOC) > 1000 Then blnSEDReporting = True

                If mvartmp(colVP) = BIG Then mvartmp(colVP) = 10 ^ (-15) 'hardwire VB default PROP value

                If mvartmp(colTOXSED) = BIG Then
                    mvartmp(colTOXSED) = mvartmp(colTOX)
                    mvartmp(colTOXSED_UNIT) = 0

                    'check if BLNSED=true and koc>1000, no sed tox is entered. warn with overriding the aquatic-based tox
                    If mvartmp(colKOC) > 1000 Then

                        strmsg = "Data missing: sediment toxicity (TOXSED) for " & cname & vbCr & vbCr
                        strmsg &= "[Yes] to estimate sediment toxicity based on water toxicity." & vbCr
                        strmsg &= "[No] to return to the program and input the data."
                        If MsgBox(strmsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            blnSedToxEstimate = True

                        Else
                            Return -1

                        End If

                    End If

                Else 'toxsed is available
                    'overwrite mvartmp(colTOXSED) in mg/kg
                    Select Case mvartmp(colTOXSED_UNIT)

                        Case 1 ' mg/kg carbon --> mgl
                            mvartmp(colTOXSED) = (mvartmp(colTOXSED) / focSED) / mvartmp(colKOC)

                        Case 2 ' mg/kg clay --> mg/l
                            'not supported by the model, as no data on clay sorption coefficient available

                        Case 3 ' ug/g OC --> ug/g org/mg/l
                            mvartmp(colTOXSED) = mvartmp(colTOXSED) * 1000 / mvartmp(colKOC)

                    End Select
                End If

                'calc henry's law constant (dimensionless)
                mvartmp(colHENRY) = mvartmp(colVP) * mvartmp(colMWT) / 760 / mvartmp(colSOL) / (8.21 * 10 ^ -5) / 298
                mvartmp(colHEATHenry) = 59000 'HARDWIRE DATA

                For IPROP = 1 To nPROPinDB + nPROPaux
                    PROPD(IDeg, IPROP) = mvartmp(IPROP)
                Next IPROP
            Next IDeg
        End If

        Return 1
    End Function

    '----------------------------------------------------------------------------------------------------
    Private Function FillPROP() As Integer
        'purpose: fill identical PROP values to water and sed.
        'the water and degradate conc are modeled by default by PL6
        ReDim PROPD(nDeg, nPROPinDB + nPROPaux)
        'set RQ values to 0
        ReDim RQ(nDeg, 2)

        Dim cname, strmsg As String
        Dim IPROP, IDeg As Integer
        Dim mvartmp() As Single
        Dim sumDK, temprecord, temprecord2 As Single

        '--always fill parent PROP from the default method
        For IDeg = 0 To nDeg

            cname = CHEMNAMEs(IDeg)

            ' The parent, at index 0, must be processed first. Its SOL and KOC become the shared
            ' values used below for every degradate.
            If IDeg = 0 Then
                mvartmp = getPROP(cname, IDeg)
                If mvartmp Is Nothing Then Return -1

                '--overwrite solubility from PREM
                SOL = mvartmp(colSOL)
                KOC = mvartmp(colKOC)

                '---initialize the parent properties variable when loading projects 
                HYDRO = mvartmp(colHYDRO)

                AERO = mvartmp(colAERO)
                ANAER = mvartmp(colANAER)

                FD = mvartmp(colFD)
                AERO_W = mvartmp(colAERO_W)
                ANAER_W = mvartmp(colANAER_W)

                MWT = mvartmp(colMWT)
                VP = mvartmp(colVP)

                AQPHOT = mvartmp(colAQPHOT)
                SPHOT = mvartmp(colSPHOT)

            Else
                mvartmp = getPROP(cname, IDeg)
                If mvartmp Is Nothing Then Return -1

                '--missing data in degradate DKs 
                sumDK = 0
                For IPROP = colDKW To colDKF
                    ' BIG marks a missing value. Missing formation fractions count as 0, and a
                    ' degradate needs at least one non-zero fraction.
                    If mvartmp(IPROP) = BIG Then mvartmp(IPROP) = 0
                    sumDK += mvartmp(IPROP)

                Next IPROP

                If sumDK = 0 Then
                    strmsg = "Data missing: molar formation fraction(s) for " & cname & vbCr & vbCr
                    strmsg &= "At least one non-zero DK value is required for degradate evaluation. Please check input data for this degradate (NOT the parent data showing in the current data editor) and try again."
                    MsgBox(strmsg, MsgBoxStyle.Critical)
                    Return -1

                End If

                ' A missing degradate solubility takes the parent's value.
                If mvartmp(colSOL) = BIG Then mvartmp(colSOL) = SOL 'USEPAOW hardwired missing solubility

            End If

            ' blnSEDReporting is only set True here, never cleared. One compound with KOC above
            ' 1000 turns on sediment reporting for the whole evaluation.
            If mvartmp(colKOC) > 1000 Then blnSEDReporting = True

            '+++05.08.2017 modified toxsed unit for modeling in base unit g/m3
            temprecord = mvartmp(colTOX)
            temprecord2 = mvartmp(colTOXSED)

            ' A missing TOXSED falls back to TOX with unit code 0. A user prompt appears only when
            ' KOC is above 1000.
            If mvartmp(colTOXSED) = BIG Then
                mvartmp(colTOXSED) = mvartmp(colTOX)
                mvartmp(colTOXSED_UNIT) = 0

                'check if BLNSED=true and koc>1000, no sed tox is entered. warn with overriding the aquatic-based tox
                If mvartmp(colKOC) > 1000 Then

                    strmsg = "Data missing: sediment toxicity (TOXSED) for " & cname & vbCr & vbCr
                    strmsg &= "[Yes] to estimate sediment toxicity based on water toxicity." & vbCr
                    strmsg &= "[No] to return to the program and input the data."
                    If MsgBox(strmsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        blnSedToxEstimate = True

                    Else
                        Return -1

                    End If

                End If

            Else 'toxsed is available
                'overwrite mvartmp(colTOXSED) in mg/kg
                Select Case mvartmp(colTOXSED_UNIT)

                    Case 1 ' mg/kg carbon --> mgl
                        ' KOC here is the compound's own value.
                        mvartmp(colTOXSED) = (mvartmp(colTOXSED) / focSED) / mvartmp(colKOC)

                    Case 2 ' mg/kg clay --> mg/l
                        'not supported by the model, as no data on clay sorption coefficient available

                    Case 3 ' ug/g OC --> ug/g org/mg/l
                        mvartmp(colTOXSED) = mvartmp(colTOXSED) * 1000 / mvartmp(colKOC)

                End Select
            End If

            ' Only database columns are copied. The two auxiliary columns, Henry and HEATHenry,
            ' are filled next.
            For IPROP = 1 To nPROPinDB
                PROPD(IDeg, IPROP) = mvartmp(IPROP)

            Next IPROP

            'calc henry's law constant (dimensionless)
            PROPD(IDeg, colHENRY) = mvartmp(colVP) * mvartmp(colMWT) / 760 / mvartmp(colSOL) / (8.21 * 10 ^ -5) / 298
            PROPD(IDeg, colHEATHenry) = 59000 'HARDWIRE DATA

            If IDeg = 0 Then
                Dim iresult As Integer
                ' Volatility checks apply only to the parent.
                iresult = VOCoptions(IDeg, PROPD(IDeg, colHENRY))
                If iresult = -1 Then Return -1

            End If

        Next

        Return 1

    End Function

    Private Function VOCoptions(ByVal iDeg As Integer, ByVal HENRYunitless As Single) As Integer
        Dim strmsg As String

        Dim HENRY_ATM As Single = HENRYunitless * (8.21 * 10 ^ (-5)) * 298

        ' VP here is the parent's global value. Either test alone marks the compound as volatile.
        If VP > 0.0001 Or HENRYunitless > 0.04 Then
            '+++check if the VOC evaluation is selected
            If chkVOC.Checked = True Then
                ' For a volatile evaluation, the user-entered Henry constants replace the computed
                ' ones.
                PROPD(iDeg, colHENRY) = CSng(txtHENRY.Text)
                PROPD(iDeg, colHEATHenry) = CSng(txtHEATHenry.Text)

                If chkShank.Checked Then
                    agpara.cbxCAM.SelectedIndex = 5
                    ' Shank depth is converted from inches to cm. For example, 6 becomes 15.24.
                    agpara.txtDEPI.Text = CDbl(txtShankDepth.Text) * 2.54

                    '---lock the application method settings
                    agpara.grpAppMethod.Enabled = False

                    'restrict runoff
                    blnRunoffRestriction = True
                    agpara.chkRunoffRestriction.Checked = False
                    agpara.chkRunoffRestriction.Enabled = False

                    '+++impose restriction to runoff for the tarp period
                    If chkTarp.Checked Then
                        ' Without a tarp, dayRunoffRestriction is 0.
                        dayRunoffRestriction = CInt(txtTarpCutDay.Text)
                    Else : dayRunoffRestriction = 0

                    End If
                Else
                    agpara.grpAppMethod.Enabled = True
                    agpara.chkRunoffRestriction.Enabled = True
                End If

            Else
                ''+++need to ask if the user is sure not to evaluate as VOC
                txtHENRY.Text = PROPD(iDeg, colHENRY)

                strmsg = "The parent AI is considered as a volatile compound "
                strmsg &= "based on its vapor pressure and/or Henry's law constant. Continue?" & vbCr & vbCr
                strmsg &= "[Yes] to continue with the current model settings;" & vbCr
                strmsg &= "[No] to exit and refine model inputs."
                If MsgBox(strmsg, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return -1

            End If
        End If

        Return 1

    End Function

#Region "load degradates to listbox"

    Private Sub btnAddDeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDeg.Click

        frmDegradates.LoadDegradate(dbase)

        ' Degradate evaluation is switched on automatically once any degradate is listed.
        If lstDeg.Items.Count > 0 Then chkDegEval.Checked = True

    End Sub

#End Region

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        METadj2()

    End Sub

End Class
