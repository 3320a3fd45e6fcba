' Runs one evaluation from the form's inputs: it checks the settings, loads the receiving water
' and chemical properties, runs the water models, turns the daily results into indicator levels
' and a recommendation code, and then plots and reports. BtnRun_Click calls PREM_Main, which runs
' PREM_ErrorHandle, PREM_Input_Stage1, FillINDICATOR_Stage1, PREM_Stage2 and MakeRecom3 in that
' order. A stage signals failure by returning -1 or by leaving blnError set, and PREM_Main then
' stops. The stages share form-level state: UsePattern, nDeg, CHEMNAMEs, the INDICATOR and RECOMID
' arrays, PTU1 and RQ.
Option Strict Off
Option Explicit On
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class FrmMain
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Checks the settings in a fixed order and stops at the first problem, showing a message and
	''' returning -1. It returns 1 when every check passes. It also sets nDeg from the degradate
	''' list and fills CHEMNAMEs, and later stages read both.
	''' </summary>
	Private Function PREM_ErrorHandle() As Integer
		If blnChemDataChange Then
			MsgBox("Chemical data have been changed. Save the changes before modeling.")
			Return -1
		End If

		If CHEMNAME_P = vbNullString Then
			MsgBox("Please specify the chemical (parent AI) for evaluation.")
			Return -1
		End If

		If UsePattern = 0 Then
			MsgBox("Please select the pesticide use pattern.")
			TreeView1.SelectedNode = TreeView1.Nodes(1)
			Return -1
		ElseIf UsePattern = 20 Then
			If CbxUsePattern_DtD.SelectedIndex < 0 Then
				MsgBox("Please select the use pattern for DtD product.")
				Return -1
			End If
		End If

		If cbxHPattern.SelectedIndex < 0 Then
			MsgBox("Please select the pesticide use pattern.")
			Return -1
		End If

		If MenuModel4EEC.Checked Then
			If UsePattern = 1 Then
				MsgBox("Modeling for EEC is not applicable to low-risk use patterns")
				Return -1
			End If

			If ChkBLM.Checked Then
				MsgBox("The two options of [1] BLM and [2]EEC-only modeling cannot be selected at the same time.")
				Return -1
			End If
		End If

		If chkDegEval.Checked Then
			If UsePattern = 1 Then
				MsgBox("Model-based evaluation on degradates are not required for products with LOW-RISK use patterns.", MsgBoxStyle.Exclamation)
				Return -1
			Else
				' nDeg is only reassigned when degradate evaluation is checked. Otherwise the
				' ReDim below sizes CHEMNAMEs from whatever value nDeg already holds.
				nDeg = lstDeg.Items.Count
				If nDeg = 0 Then
					MsgBox("Option for degradate evaluation is selected, but no degradates are specified in the list.", MsgBoxStyle.Exclamation)
					TreeView1.SelectedNode = TreeView1.Nodes(0)
					Return -1
				Else
					ReDim CHEMNAMEs(nDeg)
				End If
			End If
		End If
		' Indices run from 0 to nDeg. With two degradates, CHEMNAMEs(0) holds the parent and
		' indices 1 and 2 hold the list items in list order.
		ReDim CHEMNAMEs(nDeg)
		CHEMNAMEs(0) = CHEMNAME_P

		If nDeg > 0 Then
			Dim i As Integer = 1
			For Each s As Object In lstDeg.Items
				' Option Strict Off lets the Object list item be compared with the parent name
				' directly. A degradate with the parent's name cancels the run.
				If s = CHEMNAME_P Then
					MsgBox(s & " is currently considered as both the parent and degradate compounds. " & "Please make sure the parent compound is selected in the chemical data editor.")
					Return -1
				Else
					CHEMNAMEs(i) = s
					i = i + 1
				End If
			Next s
		End If

		If ObnWaterbody_DWA.Checked Then
			If Not UsePattern = 40 Then
				MsgBox("Drinking Water Assessment is for rice pesticides only. Support for other use patterns are under development.")
				Return -1
			End If
			If TxtRiceDrift.Text = vbNullString Then
				MsgBox("Specific a drift factor of rice pesticide applications for drinking water assessment.")
				Return -1
			End If
		End If

		Return 1
	End Function
	''' <summary>
	''' Early Exit Sub paths inside PREM_Main return here normally, so the button is enabled again
	''' after a stopped run as well as after a finished one.
	''' </summary>
	Private Sub BtnRun_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRun.Click
		SetModelNames()

		If MenuModel4EEC.Checked Then
			MsgBox("The option for EEC modeling is selected. PREM will only report EECs without registration recommendations.")
		End If

		btnRun.Enabled = False
		PREM_Main()
		btnRun.Enabled = True
	End Sub
	Private Sub PREM_Main()
		Dim iErr As Integer
		Dim strCRLF As String

		Call PREM_Ini(False, True)

		iErr = PREM_ErrorHandle()
		If iErr = -1 Then 'error
			Exit Sub
		End If

		iErr = PREM_Input_Stage1()

		If iErr = -1 Then 'error
			Exit Sub
		End If

		Call FillINDICATOR_Stage1()

		'0. indicators 1 & 7 for estuarine/marine species
		If MenuModel4EEC.Checked Then
			' no message box
		ElseIf ObnWaterbody_DWA.Checked Then
			'do nothing
		Else
			' The second INDICATOR index is the medium: 1 is the water column and 2 is the benthic
			' region, matching the RQ(0,1) and RQ(0,2) split. The sediment test only counts when
			' blnSEDReporting is set.
			If (INDICATOR(1, 1) = 3 And INDICATOR(2, 1) > 1) Or (blnSEDReporting And INDICATOR(1, 2) = 3 And INDICATOR(2, 2) > 1) Then
				strCRLF = "This product may have HIGH exposure potentials to marine/estuarine species according to the physicochemical properties." & vbCr & vbCr
				strCRLF = strCRLF & "Please consider toxicity data for both freshwater and marine/estuarine species (e.g., mysid shrimp, sheepshead minnow) in the calculation of TOX and TOXSED." & vbCr & vbCr
			ElseIf blnCoastUsePattern Then
				strCRLF = "This product may have HIGH exposure potentials to marine/estuarine species according to its use pattern." & vbCr & vbCr
				strCRLF = strCRLF & "If the product label restricts its use in estuarine areas, only consider freshwater toxicity data in the calculation of TOX and TOXSED." & vbCr & vbCr
				strCRLF = strCRLF & "Otherwise, please consider toxicity data for both freshwater and marine/estuarine species (e.g., mysid shrimp, sheepshead minnow)." & vbCr & vbCr
			Else
				strCRLF = "This product may have LOW exposure potentials to marine/estuarine species. " & vbCr & vbCr
				strCRLF = strCRLF & "Only consider toxicity data for freshwater species in the calculation of TOX and TOXSED" & vbCr & vbCr
			End If
			strCRLF = strCRLF & "[Yes] to continue the evaluation" & vbCr
			strCRLF = strCRLF & "[No] to exit the evaluation and update input data."

			' Yes continues to L0. No ends the run before any further modeling.
			If MsgBox(strCRLF, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then 'continue
				GoTo L0
			Else
				Exit Sub
			End If
		End If

' L0 is reached either from a Yes answer or directly when EEC or DWA mode skips the prompt.
L0:
		'2. spatial modeling
		If chkSpatial.Checked() Then
			If nDeg > 0 Then
				MsgBox("PREM spatial modeling with degradates has not completed.")
			Else
				' Spatial modeling is handed to another form, and the report step at L1 is not
				' reached on this path.
				FrmRunSpatial.Load_Form(APPPath, exePRZM, CHEMNAME_P, nDeg, DAYS)
			End If
		Else
			'need more modeling
			'3. indicators 3, 4, & 5 for exceedance of drinking and non-drinking water benchmarks
			'initial screen - daily (-1)
			INDICATOR(5, 1) = 3
			' Both media start at the highest level, 3, for the first recommendation. Stage-2 runs
			' such as PL6Main_AppWindow later reassign row 5 from the computed RQ.
			INDICATOR(5, 2) = 3

			For i As Integer = 1 To 2
				Call MakeRecom3(i)
			Next i

			Select Case UsePattern
				Case 1 'low-risk
					' Low-risk use goes straight to the report and keeps the initial
					' recommendation.
					GoTo L1 'no more modeling
				Case 20, 30, 40 'drinking water assessment; do more modeling
					blnRQModeling = True
				Case Else
					If RECOMID(1) = 70 Or RECOMID(2) = 70 Then
						blnRQModeling = True
					End If
			End Select

			blnRQModeling = True 'added Dec. 7, 2017
			PREM_Stage2()

			' PREM_Stage2 sets blnError at its start and clears it only on success, so any early
			' exit there ends up here. The flag is reset for the next run.
			If blnError Then
				blnError = False
				Exit Sub
			End If

			' Recommendations are recomputed from the indicators that stage 2 updated.
			For i As Integer = 1 To 2
				Call MakeRecom3(i)
			Next i

			'remain screen if blnRQModeling is false
			If Not blnRQModeling Then
				For i As Integer = 1 To 2
					If INDICATOR(5, i) = 3 Then 'DA
						RECOMID(i) = 70
						blnRQModeling = True
					ElseIf INDICATOR(5, i) = 2 Then
						RECOMID(i) = 50
						blnRQModeling = True
					End If
				Next i
			End If

			If Not blnRQModeling Then
				'no further modeling for drinking water assessment
			Else
				If UsePattern = 20 Then GoTo L1 'no more graphic for DtD

				If chkDegEval.Checked Or ChkBLM.Checked Then GoTo L1 'no more graphic for daulting evaluation

				'make graphic
				Call Plot_Prepare()

				' Each change of Checked raises the checkbox's CheckedChanged event. The sequence
				' ends unchecked, which Plot_Draw reads as daily rather than chronic labels.
				ChkChronic.Checked = True
				ChkChronic.Checked = False
			End If

' The report is exported on every non-spatial path: low-risk, DtD, degradate or BLM runs, and runs
' with charts.
L1:			Call ExportReport3()
		End If
	End Sub
	''' <summary>With rice seed treatment, the seeding date becomes the first application.</summary>
	Private Sub TakeSeedDate()
		If UsePattern = 40 And ChkRiceSeed.Checked() Then
			' Only the month and day are copied, so the year does not reach the text boxes. An
			' impossible date such as 2/30, or 2/29 in this non-leap year, makes the Date
			' constructor throw.
			Dim p As Date = New Date(1961, txtMMseed.Text, txtDDseed.Text)
			txtDD1stAPP.Text = p.Day
			txtMM1stAPP.Text = p.Month
		End If
	End Sub
	''' <summary>
	''' The receiving water of the run and the chemical properties, for PREM_Main and RunModelsOnly.
	''' Returns -1 when a property is missing.
	''' </summary>
	Private Function PREM_Input_Stage1() As Integer
		Dim rsObject As DAO.Recordset

		' Rice use always models the paddy, and the seeding date can replace the first application
		' date.
		If UsePattern = 40 Then 'PFAM
			strWaterbody = "Rice Paddy"
			TakeSeedDate()
		Else
			If ObnWaterbody_ERA.Checked() Then
				strWaterbody = "Standard pond"
			ElseIf ObnWaterbody_DWA.Checked() Then
				strWaterbody = "Index Reservoir"
			Else
				strWaterbody = cbxReceivingWaterScenario.SelectedItem.ToString
			End If
		End If

		' Doubling single quotes keeps scenario names that contain apostrophes inside the SQL
		' string literal. The fields below are read from the first matching row.
		rsObject = dbase.OpenRecordset("select * from receivingwater where scenarioname ='" + strWaterbody.Replace("'", "''") + "'")
		focSED = rsObject.Fields("FROC2").value
		AWATER = rsObject.Fields("area").value
		depth_0 = rsObject.Fields("depth_0").value
		AFIELD = rsObject.Fields("afield").value
		' For example, an afield of 100000 becomes 10.
		AFIELD /= 10000
		FHL = rsObject.Fields("FHL").value
		rsObject.Close()

		If chkKD.Checked Then
			Dim strKD As String
			strKD = txtKD.Text
			' The text is split at the first comma into at most two parts, so "1.2,3.4" gives a
			' KDsoil of 1.2 and a KDwater of 3.4. A text with no second value has no values(1),
			' and reading it throws.
			Dim values() As String = strKD.Split(",", 2, StringSplitOptions.RemoveEmptyEntries)
			KDsoil = CSng(values(0))
			KDwater = CSng(values(1))
		End If

		' FillPROP's -1 or success value becomes the stage-1 result that PREM_Main checks.
		Return FillPROP() 'load chemical properties
	End Function
	Private Sub PREM_Stage2()
		Dim iErr As Integer
		' This is set before any work, so every early Exit Sub below reports failure to PREM_Main.
		blnError = True

		'2. further modeling bases on initial screening
		iErr = PREM_Input_Stage2()
		If iErr = -1 Then 'error
			Exit Sub
		End If

		' PTU1 holds daily values with column 0 for the water column and column 1 for the benthic
		' region, and Plot_Draw reads it.
		ReDim PTU1(DAYS, 1)

		AppData = ConstructAppData2()
		Select Case UsePattern
			Case 1 'low risks; no Modeling is needed
				Call MsgBox("A system error!")
			Case 20 'disnfectants
				Call AquaticMain(AppData)
			Case 30 'mosquito
				Call AquaticMain(AppData)
			Case 40 'rice
				iErr = PFAMMain()
				If iErr = -1 Then
					Exit Sub
				End If
			Case Else 'terrestrial applicaiton
				' The windowed variant repeats the model over shifted application dates. A second
				' PL6Main(True) run follows when chkVFS is checked.
				If CheckBox1.Checked Then
					iErr = PL6Main_AppWindow()
				Else
					iErr = PL6Main(False)
				End If
				If iErr = -1 Then
					Exit Sub
				End If

				If chkVFS.Checked Then
					iErr = PL6Main(True)
					If iErr = -1 Then
						Exit Sub
					End If
				End If
		End Select

		blnError = False
	End Sub
	''' <summary>
	''' The chart is rebuilt with two point series: index 0 is the water column in blue and index 1
	''' is the benthic region in brown, which Plot_Draw fills. Clearing first stops series from
	''' piling up across runs.
	''' </summary>
	Private Sub Plot_Prepare()
		' Adjust Y & X axis scale 
		Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True
		Chart1.ChartAreas(0).AxisX.Title = "30-year simulation period"

		' Set cursors 
		Chart1.ChartAreas(0).CursorX.IsUserEnabled = True
		Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True

		' Delete series 
		Chart1.Series.Clear()

		' Add series.
		Chart1.Series.Add("0")

		' Set type
		Chart1.Series(0).ChartType = DataVisualization.Charting.SeriesChartType.Point
		Chart1.Series(0).MarkerSize = 5
		' Set color
		Chart1.Series(0).Color = Drawing.Color.Blue
		Chart1.Series(0).LegendText = "water column"

		' Add seriees
		Chart1.Series.Add("1")
		' Set type
		Chart1.Series(1).ChartType = DataVisualization.Charting.SeriesChartType.Point
		Chart1.Series(1).MarkerSize = 5
		Chart1.Series(1).Color = Drawing.Color.Brown
		Chart1.Series(1).LegendText = "benthic region"

		Chart1.Legends("Legend1").InsideChartArea = "ChartArea1"
		Chart1.Legends("Legend1").Docking = Docking.Left

		Chart1.Update()
	End Sub
	''' <summary>
	''' Scales the two PTU1 columns by fadjw and fadjb, and applies a moving window through
	''' STAT_Chronic only when the window is longer than one day. It shows the STAT_1in10year maxima
	''' in the text boxes and plots each year's maximum.
	''' </summary>
	Private Sub Plot_Draw(MAw As Integer, MAb As Integer, Optional fadjw As Single = 1.0F, Optional fadjb As Single = 1.0F)
		'plot daily TU/RQ values
		If Chart1.Legends.Count < 1 Then Exit Sub
		Dim ValTU1(DAYS) As Double, ValTU2(DAYS) As Double
		For j As Integer = 1 To DAYS
			ValTU1(j) = PTU1(j, 0) * fadjw
			ValTU2(j) = PTU1(j, 1) * fadjb
		Next j

		If MAw > 1 Then
			ValTU1 = SysFun.STAT_Chronic(ValTU1, DAYS, MAw)
		End If

		If MAb > 1 Then
			ValTU2 = SysFun.STAT_Chronic(ValTU2, DAYS, MAb)
		End If

		Dim TU11in10 As Double = SysFun.STAT_1in10year(ValTU1, "max")
		Dim TU21in10 As Double = SysFun.STAT_1in10year(ValTU2, "max")
		txtEEC00.Text = SysFun.FLuo(TU11in10)
		txtEEC01.Text = SysFun.FLuo(TU21in10)

		Dim TU1annualmax() As Double = SysFun.STAT_annualMax(ValTU1, "max")
		Dim TU2annualmax() As Double = SysFun.STAT_annualMax(ValTU2, "max")
		Chart1.Series(0).Points.Clear()
		Chart1.Series(1).Points.Clear()
		' Thirty points are plotted, so STAT_annualMax must return arrays with indices up to 30.
		For i As Integer = 1 To 30
			Chart1.Series(0).Points.AddXY(i, TU1annualmax(i))
			Chart1.Series(1).Points.AddXY(i, TU2annualmax(i))
		Next i

		Dim strYLabel As String = "Annual max "
		If ChkChronic.Checked Then
			strYLabel &= "chronic "
		Else
			strYLabel &= "daily "
		End If

		' Label precedence is EEC mode first, then degradate evaluation, then drinking water
		' assessment, and otherwise RQ.
		If MenuModel4EEC.Checked Then
			strYLabel &= "EEC"
			LblSTAT.Text = "1-in-10-year EEC:"
		ElseIf chkDegEval.Checked Then
			strYLabel &= "TRQ"
			LblSTAT.Text = "1-in-10-year TRQ:"
		ElseIf ObnWaterbody_DWA.Checked Then
			strYLabel &= "EDWC"
			LblSTAT.Text = "1-in-10-year EDWC:"
		Else
			strYLabel &= "RQ"
			LblSTAT.Text = "1-in-10-year RQ:"
		End If
		Chart1.ChartAreas(0).AxisY.Title = strYLabel

	End Sub
	''' <summary>
	''' Sets RECOMID for one medium. Patterns 20, 30 and 40 map the row-5 level straight to a code.
	''' Other patterns scan the dmatrix decision table group by group in ascending ORDERID. A group
	''' matches only if every row's test passes, comparing INDICATOR(INDICATORID, medium) with
	''' RESULTID. The first matching group supplies the code. If no group matches, RECOMID is left
	''' unchanged.
	''' </summary>
	Private Sub MakeRecom3(mediaID As Integer)
		Dim rsObject As DAO.Recordset
		Dim strSqlexp As String
		Dim i, ItemID, OperationID, ResultID, iRecomID As Integer
		Dim operator1 As Integer

		Dim Blnmatch As Boolean
		If UsePattern = 20 Or UsePattern = 30 Or UsePattern = 40 Then 'drining water assessment
			' Level 1 maps to 30, level 2 to 50 and level 3 to 70. Any other level leaves RECOMID
			' as it was.
			Select Case INDICATOR(5, mediaID)
				Case 1
					RECOMID(mediaID) = 30
				Case 2
					RECOMID(mediaID) = 50
				Case 3
					RECOMID(mediaID) = 70
			End Select
			Exit Sub
		End If

		'terrestrial use patterns
		strSqlexp = "Select distinct(ORDERID) from dmatrix order by ORDERID"

		rsObject = dbase.OpenRecordset(strSqlexp)
		Dim lstOrder As New ArrayList
		Do Until rsObject.EOF
			i = rsObject.Fields("ORDERID").Value
			lstOrder.Add(i)
			rsObject.MoveNext()
		Loop

		Blnmatch = True
		For Each i In lstOrder
			' 2 Recom Sets (for this order)
			rsObject.Close()
			rsObject = Nothing
			strSqlexp = "Select * from dmatrix where ORDERID=" & i
			rsObject = dbase.OpenRecordset(strSqlexp)

			Do Until rsObject.EOF
				ItemID = rsObject.Fields("INDICATORID").Value
				operator1 = INDICATOR(ItemID, mediaID)
				'for example --INDICATOR(1,1)
				OperationID = rsObject.Fields("OPERATIONID").Value
				ResultID = rsObject.Fields("RESULTID").Value
				iRecomID = rsObject.Fields("RECOMID").Value

				' OPERATIONID -1 tests less than, 0 tests equal and 1 tests greater than. For
				' example, a row with INDICATORID 1, OPERATIONID 1 and RESULTID 2 passes when
				' INDICATOR(1, medium) is 3.
				Select Case OperationID
					Case -1
						Blnmatch = operator1 < ResultID
					Case 0
						Blnmatch = operator1 = ResultID
					Case 1
						Blnmatch = operator1 > ResultID
				End Select

				If Blnmatch = False Then
					Exit Do
				Else
					rsObject.MoveNext()
				End If
			Loop

			If Blnmatch Then
				' The code used comes from the last row read in the matching group.
				RECOMID(mediaID) = iRecomID
				rsObject.Close()
				rsObject = Nothing
				Exit Sub
			End If
		Next i

		rsObject.Close()
	End Sub
	''' <summary>
	''' Runs VVWM for 21 shifted application windows and keeps, for each compound, averaging window
	''' and medium, the median of the 21 post-processed values. Row 5 of INDICATOR is then set from
	''' the combined value: above 0.5 gives 3, above 0.1 gives 2, and otherwise 1. For example, an
	''' RQ of 0.3 gives level 2.
	''' </summary>
	Private Function PL6Main_AppWindow() As Integer
		Select Case UsePattern
			Case Is = 50
			Case 51
				f1t = 0.0
				f2t = 0.001
				f3t = 0.1
				f4t = 0.0
			Case Else
				f1t = 0.0
				f2t = 0.0
				f3t = 1.0
				f4t = 0.0
		End Select

		KdIMP = 0.0
		If chkKdIMP.Checked Then
			KdIMP = txtKdIMP.Text
		End If
		If chkUseInterval_YEAR.Checked Then
			UseInterval_YEAR = txtUseInterval_YEAR.Text
		End If
		' For example, 2 uses per year over 30 years with a 3-year interval gives 2 × 10 = 20
		' applications.
		totApps = CInt(UseApps * Math.Floor(YEARS / UseInterval_YEAR))

		Dim nApp3, nd, k, i, j As Integer

		Dim CONCw(nDeg, DAYS, 1) As Double
		Dim filePRZM As String
		filePRZM = SysFun.BINPath + "VVWM"

		Dim NapFact As Single = NapFactor()

		' This is the default averaging-window list. Drinking water assessment replaces it with 1,
		' 365 and -1. Entries may be separated by spaces or commas.
		If strEECMA = vbNullString Then
			strEECMA = "1,4,21,60,365,-1"
		End If
		If ObnWaterbody_DWA.Checked Then
			strEECMA = "1,365,-1"
		End If
		Dim strMA() As String = strEECMA.Split(New Char() {" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
		Dim nMA As Integer = strMA.Length

		nd = 10
		nApp3 = nd * 2 + 1
		Dim iMA As Integer
		' The window index runs from 0 to nMA because slot 0 holds the toxicity-unit result from
		' VVWM_PostProcessing and slots 1 to nMA hold each listed window.
		Dim PTMw(nApp3, nDeg, nMA, 1) As Single
		Dim PTMw2(nDeg, nMA, 1) As Single
		'execute VVWM
		pgbVFSMOD.Maximum = nApp3
		pgbVFSMOD.Visible = True
		For i = 0 To 2 * nd
			pgbVFSMOD.Value = i
			If i > nd Then
				' Offsets run 0 to 10 for i up to 10, then -10 to -1. For example, i = 11 gives 11
				' - 21 = -10 and i = 20 gives -1.
				j = i - nApp3 ' for VFSMOD indata file
			Else
				j = i 'for VFSMOD indata file
			End If

			' With degradates, indices 1 to nDeg are passed. Otherwise only index 0 is passed.
			' Each call receives CONCw, which VVWM_PostProcessing then reads.
			If nDeg > 0 Then
				For k = 1 To nDeg
					PL6Eval2_AppWindow(CONCw, k, AppData, filePRZM, j, NapFact)
				Next k
			Else
				PL6Eval2_AppWindow(CONCw, 0, AppData, filePRZM, j, NapFact)
			End If

			PTMw2 = VVWM_PostProcessing(CONCw, strMA)

			'save parent TU values
			For k = 0 To nDeg
				For iMA = 0 To nMA
					PTMw(i, k, iMA, 0) = PTMw2(k, iMA, 0)
					PTMw(i, k, iMA, 1) = PTMw2(k, iMA, 1)
				Next
			Next

			' Clearing CONCw means each offset starts from zero concentrations.
			System.Array.Clear(CONCw, 0, CONCw.Length)
		Next i

		' nApp3 is 21 here, so each median is taken over 21 values with indices 0 to 20.
		If nApp3 > 1 Then
			'for median values
			Dim ValTU1(nApp3 - 1), ValTU2(nApp3 - 1) As Double
			For k = 0 To nDeg
				For iMA = 0 To nMA
					For i = 0 To nApp3 - 1
						ValTU1(i) = PTMw(i, k, iMA, 0)
						ValTU2(i) = PTMw(i, k, iMA, 1)
					Next
					PTMw2(k, iMA, 0) = SysFun.STAT_median(ValTU1)
					PTMw2(k, iMA, 1) = SysFun.STAT_median(ValTU2)
				Next iMA
			Next k
		End If 'application = nApp3

		'output to summary text file
		PrintSumEEC2(PTMw2, strMA)

		'get RQ values for PRZM execution window
		RQ(0, 1) = PTMw2(0, 0, 0)
		RQ(0, 2) = PTMw2(0, 0, 1)

		If (RQ(0, 1) > 0.5) Then
			INDICATOR(5, 1) = 3
		ElseIf (RQ(0, 1) > 0.1) Then
			INDICATOR(5, 1) = 2
		Else
			INDICATOR(5, 1) = 1
		End If
		If (RQ(0, 2) > 0.5) Then
			INDICATOR(5, 2) = 3
		ElseIf (RQ(0, 2) > 0.1) Then
			INDICATOR(5, 2) = 2
		Else
			INDICATOR(5, 2) = 1
		End If

		' Deletes the derived met file, which is the same path with "m" added before the extension
		' (for example, met.dvf becomes metm.dvf), and a fixed file in BINPath.
		File.Delete(Path.GetDirectoryName(PRZMMetFile) + "\" + Path.GetFileNameWithoutExtension(PRZMMetFile) + "m" + Path.GetExtension(PRZMMetFile))
		File.Delete(SysFun.BINPath + "W23234adjm.dvf")
		pgbVFSMOD.Visible = False

		Return 1
	End Function
	''' <summary>
	''' The factor on the label rate: the ready-to-use mass and the application extent of granules
	''' (pattern 50), the fractional treated area (60 and above) and 0.05 for pattern 85.
	''' </summary>
	Private Function NapFactor() As Single
		' Starts at 1. For pattern 50 with RTU, a mass-based ratio built from fixed constants is
		' divided by the sum of treated fractions and capped at 1. A ratio of 0.3 over a sum of
		' 0.5 gives 0.6, while 0.8 over 0.5 is capped at 1.
		Dim NapFact As Single = 1.0

		If UsePattern = 50 Then 'granule
			If ChkRTU.Checked = True Then
				'To represent drift from the application strip
				NapFact = CSng(TxtRTUmass.Text * 0.02835 / txtSingleRate.Text * 107639 / 5337)
				NapFact = NapFact / (f1t + f2t + f3t + f4t + ftIMPby)
				NapFact = System.Math.Min(NapFact, 1.0F)
			End If

			'product label indicates that treated area <10%
			If chkAppExtent.Checked Then
				NapFact = NapFact * 0.759
			End If
		End If

		If UsePattern >= 60 And chkModifyPTA.Checked = True Then
			' This replaces any earlier value with the typed value.
			NapFact = txtModifyPTA.Text
		End If

		If UsePattern = 85 Then
			' This multiplication comes after the override, so a modified 0.4 becomes 0.02.
			NapFact = NapFact * 0.05
		End If
		Return NapFact
	End Function
	''' <summary>
	''' Returns y(compound, window slot, medium). Slots 1 to nMA follow the order of strMAs. A 1
	''' gives the STAT_1in10year maximum of daily values, 365 its "ave" result, -1 uses
	''' STAT_maxminave, and any other n applies an n-day STAT_Chronic window before the 1-in-10
	''' maximum. Slot 0 holds toxicity units.
	''' </summary>
	Private Function VVWM_PostProcessing(CONC(,,) As Double, strMAs() As String) As Single(,,)
		Dim y As Single(,,)
		Dim nMA As Integer = strMAs.Length
		ReDim y(nDeg, nMA, 1)

		Dim k, i, j, iv As Integer
		Dim iResult, iMA As Single 'parent & degradate
		Dim TU1(DAYS) As Double, TU2(DAYS) As Double
		Dim arrMA() As Double

		For k = 0 To nDeg
			For j = 1 To DAYS
				TU1(j) = CONC(k, j, 0)
				TU2(j) = CONC(k, j, 1)
			Next j
			iResult = SysFun.STAT_1in10year(TU1, "max")
			iMA = SysFun.STAT_1in10year(TU2, "max")

			For iv = 1 To nMA
				' Each entry goes through CInt, so a non-numeric entry throws.
				i = CInt(strMAs(iv - 1))
				If i = 1 Then 'peak
					y(k, iv, 0) = iResult
					y(k, iv, 1) = iMA
				ElseIf i = 365 Then 'yearly
					iResult = SysFun.STAT_1in10year(TU1, "ave")
					iMA = SysFun.STAT_1in10year(TU2, "ave")
					y(k, iv, 0) = iResult
					y(k, iv, 1) = iMA
				ElseIf i = -1 Then 'taking average without the highest and lowest, in accordance with ISTA
					iResult = SysFun.STAT_maxminave(TU1, "ave", DAYS)
					iMA = SysFun.STAT_maxminave(TU2, "ave", DAYS)
					y(k, iv, 0) = iResult
					y(k, iv, 1) = iMA
				Else  'chronic calculation
					arrMA = SysFun.STAT_Chronic(TU1, DAYS, i)
					iResult = SysFun.STAT_1in10year(arrMA, "max")

					arrMA = SysFun.STAT_Chronic(TU2, DAYS, i)
					iMA = SysFun.STAT_1in10year(arrMA, "max")
					y(k, iv, 0) = iResult
					y(k, iv, 1) = iMA
				End If
			Next iv
		Next k

		'special handling for BLM
		If ChkBLM.Checked Then
			Dim FAV() As Single
			FAV = SysFun.BLMFAV(SysFun.BINPath + PRZMMetFile, DAYS)
			For j = 1 To DAYS
				TU1(j) = CONC(0, j, 0) / FAV(j)
				TU2(j) = CONC(0, j, 1) / FAV(j)
			Next j
			iResult = SysFun.STAT_1in10year(TU1, "max")
			iMA = SysFun.STAT_1in10year(TU2, "max")
			y(0, 0, 0) = iResult
			y(0, 0, 1) = iMA
		Else
			'special hadling for daugther evalaution, then
			'chronic can must block daugther evaluation
			For k = 0 To nDeg
				' Slot 1 is the first listed window, which is the daily peak in the default list.
				' It is divided by TOX for the water column and TOXSED for the benthic region.
				y(k, 0, 0) = y(k, 1, 0) / PROPD(k, colTOX)
				y(k, 0, 1) = y(k, 1, 1) / PROPD(k, colTOXSED)
			Next k

			' With degradates, the parent's slot 0 is replaced by the 1-in-10 maximum of the daily
			' toxic units summed over every compound.
			If nDeg > 0 Then
				For j = 1 To DAYS
					TU1(j) = 0.0
					TU2(j) = 0.0
					For k = 0 To nDeg
						TU1(j) += CONC(k, j, 0) / PROPD(k, colTOX)
						TU2(j) += CONC(k, j, 1) / PROPD(k, colTOXSED)
					Next k
				Next j

				iResult = SysFun.STAT_1in10year(TU1, "max")
				iMA = SysFun.STAT_1in10year(TU2, "max")
				y(0, 0, 0) = iResult
				y(0, 0, 1) = iMA
			End If
		End If

		Return y
	End Function
End Class
