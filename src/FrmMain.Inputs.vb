' Reads chemical property records from the DAO database, grades them into risk indicator levels,
' turns the window's inputs into module fields and an application schedule, and writes reports and
' export files. GetPROP returns one chemical's property array, with the BIG sentinel standing for
' a missing value, and chemprop is reached through OpenChemprop both for reading and for saving.
' CbxHPattern_SelectedIndexChanged sets UsePattern and the scenario soil fields, which every later
' step reads, and it looks up its record through Index2UsePattern, so PopulateUsePatterns must
' fill the combo box first. PREM_Input_Stage2 must succeed before ConstructAppData2, because it
' sets UseApps, UseInterval, the first date and DEPI; SaveToPWC runs GetPROP, PREM_Input_Stage2
' and ConstructAppData2 in that order.
Imports System.IO

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grades each chemical (row 0 the parent, rows 1 to nDeg the degradates) and keeps the highest
    ''' level per cell. INDICATOR row 1 is chemical property (column 1 lake, 2 sediment), row 2
    ''' comes from the degradation values (column 1 the smaller of aerobic and hydrolysis, 2
    ''' anaerobic), row 3 is toxicity (column 1 water, 2 sediment) and row 4 is the use pattern
    ''' code.
    ''' </summary>
    Private Sub FillINDICATOR_Stage1()

        ' Row 4 holds the raw use pattern code, not a graded level, so it is not reset or
        ' maximised.
        INDICATOR(4, 1) = UsePattern
        INDICATOR(4, 2) = UsePattern

        'reset
        INDICATOR(1, 1) = 0
        INDICATOR(1, 2) = 0

        Dim tox, toxsed As Single
        Dim aero_w1 As Single
        Dim anaer_w1 As Single
        Dim HYDR As Single
        Dim tmpVal As Single
        Dim i As Integer
        Dim nIND As Integer

        Dim sol1 As Single
        Dim fd1 As Single
        Dim koc1 As Single

        'INDICATOR(1:2), chemical properties
        If UsePattern = 30 Or UsePattern = 40 Or UsePattern = 50 Then
            INDICATOR(1, 1) = 3
            INDICATOR(1, 2) = 3
        Else
            For i = 0 To nDeg
                ' A degradate whose DKS and DKF sum to 0 is left out of the property grading only;
                ' the exposure and toxicity loops below still include it, and the parent (i = 0)
                ' is always graded.
                If (i > 0) And (PROPD(i, colDKS) + PROPD(i, colDKF) = 0) Then
                    'do nothing
                Else

                    sol1 = PROPD(i, colSOL)
                    koc1 = PROPD(i, colKOC)  'koc set
                    fd1 = PROPD(i, colFD)

                    'lake
                    If sol1 >= 1 And fd1 > 20 And koc1 < 100000 Then
                        nIND = 3
                    ElseIf sol1 >= 10 And koc1 <= 2000 Then
                        nIND = 3
                    ElseIf koc1 >= 100000 Then
                        nIND = 1
                    ElseIf koc1 >= 1000 And fd1 <= 1 Then
                        nIND = 1
                    ElseIf sol1 < 0.5 And fd1 < 35 Then
                        nIND = 1
                    Else
                        nIND = 2
                    End If
                    ' Keeps the worst (highest) lake level over all chemicals graded so far.
                    If INDICATOR(1, 1) < nIND Then INDICATOR(1, 1) = nIND

                    'sediment
                    If fd1 >= 15 And koc1 >= 40000 Then
                        nIND = 3
                    ElseIf fd1 >= 40 And koc1 >= 1000 Then
                        nIND = 3
                    ElseIf fd1 >= 40 And koc1 >= 500 And sol1 <= 0.5 Then
                        nIND = 3
                    ElseIf fd1 <= 1 Then
                        nIND = 1
                    ElseIf fd1 <= 2 And koc1 <= 500 Then
                        nIND = 1
                    ElseIf fd1 <= 4 And koc1 <= 900 And sol1 >= 0.5 Then
                        nIND = 1
                    ElseIf fd1 <= 40 And koc1 <= 500 And sol1 >= 0.4 Then
                        nIND = 1
                    ElseIf fd1 <= 40 And koc1 <= 900 And sol1 >= 2 Then
                        nIND = 1
                    Else
                        nIND = 2
                    End If
                    If INDICATOR(1, 2) < nIND Then INDICATOR(1, 2) = nIND
                End If
            Next
        End If

        'INDICATOR(2:3), exposure

        'reset
        INDICATOR(2, 1) = 0
        INDICATOR(2, 2) = 0
        For i = 0 To nDeg
            aero_w1 = PROPD(i, colAERO_W)
            HYDR = PROPD(i, colHYDRO)
            anaer_w1 = PROPD(i, colANAER_W)

            'aerobic etc
            tmpVal = Math.Min(aero_w1, HYDR)
            If tmpVal >= 100 Then
                nIND = 3
            ElseIf tmpVal >= 30 Then
                nIND = 2
            Else
                nIND = 1
            End If
            If INDICATOR(2, 1) < nIND Then INDICATOR(2, 1) = nIND

            tmpVal = anaer_w1
            If tmpVal >= 100 Then
                nIND = 3
            ElseIf tmpVal >= 30 Then
                nIND = 2
            Else
                nIND = 1
            End If
            If INDICATOR(2, 2) < nIND Then INDICATOR(2, 2) = nIND
        Next

        'INDICATOR(3) 
        'reset
        INDICATOR(3, 1) = 0
        INDICATOR(3, 2) = 0
        For i = 0 To nDeg
            tox = PROPD(i, colTOX)
            toxsed = PROPD(i, colTOXSED)

            ' Lower toxicity values give higher levels, up to 4: tox 500 gives 3 and tox 20000
            ' gives 1.
            If tox <= 100 Then
                nIND = 4
            ElseIf tox <= 1000 Then
                nIND = 3
            ElseIf tox <= 10000 Then
                nIND = 2
            Else
                nIND = 1
            End If
            If INDICATOR(3, 1) < nIND Then INDICATOR(3, 1) = nIND
            If toxsed <= 100 Then
                nIND = 4
            ElseIf toxsed <= 1000 Then
                nIND = 3
            ElseIf toxsed <= 10000 Then
                nIND = 2
            Else
                nIND = 1
            End If
            If INDICATOR(3, 2) < nIND Then INDICATOR(3, 2) = nIND
        Next

    End Sub

    'gets chemical properties from database for a given chemical name
    Private Function GetPROP(ByVal CHEMNAME As String, ByVal iDeg As Integer) As Single()

        ' Indexed 1 to nPROPinDB like PROPVAR; element 0 is never filled.
        Dim PROP(nPROPinDB) As Single
        Dim i As Integer
        'open database
        Dim rs As DAO.Recordset
        rs = OpenChemprop(CHEMNAME)
        For i = 1 To nPROPinDB
            ' A null field becomes BIG, and every later test for a missing value compares against
            ' BIG.
            If rs.Fields(PROPVAR(i)).Value Is System.DBNull.Value Then
                PROP(i) = BIG
            Else
                PROP(i) = CType(rs.Fields(PROPVAR(i)).Value, Single)
            End If
        Next
        'closes database
        rs.Close()
        rs = Nothing

        'test
        If PROP(colSOL) = BIG Then
            Call MsgBox("Data missing: water solubility (SOL) for " & CHEMNAME & ".", MsgBoxStyle.Critical)
            Return Nothing
        End If

        If PROP(colKOC) = BIG Then
            ' For the parent with the KD option, KOC is derived from soil KD and organic carbon in
            ' percent: KDsoil 2 L/kg with OC1 1 gives 2 / 0.01 = 200.
            If iDeg = 0 And chkKD.Checked = True Then
                PROP(colKOC) = KDsoil / (OC1 / 100)
            Else
                Call MsgBox("Data missing: KOC for " & CHEMNAME & ".", MsgBoxStyle.Critical)
                Return Nothing
            End If
        End If

        If PROP(colTOX) = BIG Then
            Call MsgBox("Data missing: water toxicity (TOX) for " & CHEMNAME & ".", MsgBoxStyle.Critical)
            Return Nothing
        End If

        Dim strtemp As String = Nothing  'temporary use
        ' A sediment toxicity value without its unit is rejected, because the unit decides the
        ' conversion in FillPROP.
        If PROP(colTOXSED) <> BIG And PROP(colTOXSED_UNIT) = BIG Then

            strtemp = "Data missing: unit of sediment toxicity (TOXSED_UNIT) for " & CHEMNAME
            strtemp = strtemp & ". [TOXSED_UNIT]=1, 2, or 3: " & vbCr & vbCr
            strtemp = strtemp & "1 for μg/kg[dry sediment]" & vbCr
            strtemp = strtemp & "2 for μg/L[pore water]" & vbCr
            strtemp = strtemp & "3 for μg/g[OC]"

            Call MsgBox(strtemp, MsgBoxStyle.Critical)
            Return Nothing
        End If

        ' CInt rounds the stored unit before the check, so a stored 2.4 is accepted as unit 2.
        If PROP(colTOXSED_UNIT) <> BIG Then
            Select Case CInt(PROP(colTOXSED_UNIT))
                Case 1, 2, 3  'do nothing
                Case Else
                    strtemp = "Undefined unit for sediment toxicity for " & CHEMNAME
                    strtemp = strtemp & ". [TOXSED_UNIT]=1, 2, or 3: " & vbCr & vbCr
                    strtemp = strtemp & "1 for μg/kg[dry sediment]" & vbCr
                    strtemp = strtemp & "2 for μg/L[pore water]" & vbCr
                    strtemp = strtemp & "3 for μg/g[OC]"
                    Call MsgBox(strtemp, MsgBoxStyle.Critical)
                    Return Nothing
            End Select
        End If

        ' A missing vapour pressure does not stop the run; it is replaced with 1e-15.
        If PROP(colVP) = BIG Then
            PROP(colVP) = 10 ^ -15
        End If

        Return PROP

    End Function


    ''' <summary>
    ''' Writes the chemical names and then, for each chemical, one "value | description" line per
    ''' property; BIG values print as "NA or stable".
    ''' </summary>
    Private Sub ExportReport_ChemicalData(ByVal pWriter As IO.StreamWriter)

        Call pWriter.WriteLine("Active ingredient: " & CHEMNAME_P)
        Dim msg As String
        Dim i As Integer
        If nDeg > 0 Then
            msg = "     Degradate(s): "
            For i = 1 To nDeg
                msg = msg & CHEMNAMEs(i)
                If i < nDeg Then msg = msg & ", "
            Next
            Call pWriter.WriteLine(msg)
        End If
        Call pWriter.WriteLine("Product information: in the evaluation report")
        Call pWriter.WriteLine()
        Call pWriter.WriteLine("Inputs: e-fate and toxicity data")
        Call pWriter.WriteLine("=================================================================")
        Dim chemname2 As String
        Dim j As Integer
        For i = 0 To nDeg
            chemname2 = CHEMNAMEs(i)
            If i > 0 Then
                Call pWriter.WriteLine("                  " & chemname2)
                Call pWriter.WriteLine("                -------------------------------------------------")
            End If
            For j = 1 To nPROPinDB
                ' TOXSED_UNIT never gets a line of its own. For the parent, reaching its column
                ' ends the list, so properties stored after it are not printed for the parent; for
                ' a degradate the column is only skipped.
                If j = colTOXSED_UNIT Then
                    If i = 0 Then Exit For
                Else
                    If PROPD(i, j) = BIG Then
                        msg = "   NA or stable | " & PROPDES(j)
                    Else
                        msg = SysFun.FD(PROPD(i, j).ToString, 15, True, " ") & " | " & PROPDES(j)
                    End If
                    'exceptions
                    If Not blnRQModeling Then
                        If j = colMWT Or j = colVP Or j = colAQPHOT Or j = colSPHOT Then
                            Continue For
                        End If
                    Else
                        If UsePattern <> 50 And j = colSPHOT Then
                            Continue For
                        End If
                    End If
                    ' The sediment toxicity line appears only when sediment reporting is on, and a
                    ' stored unit of 0 adds the note that the value was estimated.
                    If j = colTOXSED Then
                        If blnSEDReporting Then
                            Call pWriter.WriteLine(SysFun.FD(PROPD(i, colTOXSED).ToString, 15, True, " ") & " | " & PROPDES(j))
                            If PROPD(i, colTOXSED_UNIT) = 0 Then Call pWriter.WriteLine("                  estimated from water toxicity")
                        End If
                    Else
                        ' With the KD option, the parent's KOC line is replaced by two KD lines,
                        ' soil and receiving water.
                        If j = colKOC And chkKD.Checked And i = 0 Then
                            msg = SysFun.FD(KDsoil.ToString, 15, True, " ") & " | KD for landscape simulation (L/kg)" & Environment.NewLine
                            msg = msg & SysFun.FD(KDwater.ToString, 15, True, " ") & " | KD in receiving water (L/kg)"
                        End If
                        Call pWriter.WriteLine(msg) 'chemical data
                    End If
                End If
            Next
            Call pWriter.WriteLine()
        Next
        Call pWriter.Flush()

    End Sub

    ''' <summary>The chemprop record of a chemical, found through a parameter query.</summary>
    Private Function OpenChemprop(ByVal strChem As String) As DAO.Recordset
        ' The name is passed as a query parameter rather than joined into the SQL text, so quotes
        ' in a chemical name do not change the statement.
        Dim qdf As DAO.QueryDef = dbase.CreateQueryDef("", "PARAMETERS [pChem] Text ( 255 ); select * from chemprop where CHEMNAME = [pChem]")
        qdf.Parameters("pChem").Value = strChem
        Return qdf.OpenRecordset()
    End Function

    ''' <summary>
    ''' Fills the combo box with Name1 of each use pattern (strSQL Nothing: the usepattern table in
    ''' code order) and Index2UsePattern with the code of each item, in the same order.
    ''' </summary>
    Private Sub PopulateUsePatterns(ByVal cbx As ComboBox, ByVal strSQL As String)
        ' Nothing selects every pattern in code order; a caller can pass its own query as long as
        ' it returns Name1 and UsePattern.
        If strSQL Is Nothing Then strSQL = "Select Name1, UsePattern from usepattern order by UsePattern"
        Dim lstCode As New List(Of Integer)
        cbx.Items.Clear()
        Dim rs As DAO.Recordset = dbase.OpenRecordset(strSQL)
        Do While Not rs.EOF
            cbx.Items.Add(rs.Fields("Name1").Value)
            lstCode.Add(CInt(rs.Fields("UsePattern").Value))
            rs.MoveNext()
        Loop
        rs.Close()
        ' Item i of the combo box and Index2UsePattern(i) must stay aligned; the selection handler
        ' relies on that to find the record.
        Index2UsePattern = lstCode.ToArray()
    End Sub

    ''' <summary>
    ''' Takes the chosen pattern's code, scenario, crop calendar and soil from usepattern (or
    ''' usepattern_v4 for the new scenarios). The record is found by the code behind the item,
    ''' because the conceptual list shows Name2. With no item chosen no pattern is set.
    ''' </summary>
    Private Sub CbxHPattern_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxHPattern.SelectedIndexChanged
        ' Cleared first so that an empty selection also leaves the coast flag off.
        blnCoastUsePattern = False
        If cbxHPattern.SelectedIndex < 0 Then
            UsePattern = 0
            Exit Sub
        End If

        strUsePattern = cbxHPattern.SelectedItem.ToString
        ' The table depends on blnSCNdwv4, while the code comes from Index2UsePattern, so the code
        ' must exist in whichever table is opened.
        Dim rs As DAO.Recordset = dbase.OpenRecordset(If(blnSCNdwv4, "usepattern_v4", "usepattern"), DAO.RecordsetTypeEnum.dbOpenDynaset)
        rs.FindFirst("UsePattern=" & Index2UsePattern(cbxHPattern.SelectedIndex))
        UsePattern = CInt(rs.Fields("UsePattern").Value)
        strCropScenario = rs.Fields("Scenario").Value
        blnCoastUsePattern = rs.Fields("Coast").Value
        EMD = rs.Fields("EMD").Value
        EMM = rs.Fields("EMM").Value
        MAD = rs.Fields("MAD").Value
        MAM = rs.Fields("MAM").Value
        HAD = rs.Fields("HAD").Value
        HAM = rs.Fields("HAM").Value
        OC1 = rs.Fields("OC1").Value
        SAND1 = rs.Fields("SAND1").Value
        CLAY1 = rs.Fields("CLAY1").Value
        SLP = rs.Fields("SLP").Value
        FC1 = rs.Fields("FC1").Value
        BD1 = rs.Fields("BD1").Value
        WP1 = rs.Fields("WP1").Value
        SoilClass1 = rs.Fields("TextureClass").Value
        rs.Close()

        ' The first application date defaults to the crop emergence date of the record.
        txtDD1stAPP.Text = EMD
        txtMM1stAPP.Text = EMM

        ' The controls are reset to the crop layout; each Case changes only what differs.
        lblAPPS.Text = "Max. number of applications per year:"
        obnUseRate.Checked = True
        obnUseConc.Enabled = False
        txtUseConc.Enabled = False
        lblHolding.Enabled = False
        txtHolding.Enabled = False
        grpReceivingWaterScenario.Enabled = True
        cbxDrift.Enabled = True

        Dim msg As String = "The date of the first application should be determined based on the label information and the modeling scenario. "
        Select Case UsePattern
            Case 20
                ' Pattern 20 gets no date hint, because its applications are daily over the whole
                ' year.
                msg = Nothing
            Case 30
                ' Patterns 30 and 40 fix drift at item 3 and lock the box; patterns 50 and 51 set
                ' item 3 but leave it editable.
                cbxDrift.SelectedIndex = 3
                cbxDrift.Enabled = False
                obnUseConc.Enabled = True
                obnUseConc.Checked = True
                txtUseConc.Enabled = True
                msg &= "The default value is set as Jan 1. Please revise it as needed."
            Case 40
                cbxDrift.SelectedIndex = 3
                cbxDrift.Enabled = False
                lblHolding.Enabled = True
                txtHolding.Enabled = True
                grpReceivingWaterScenario.Enabled = False
                lblAPPS.Text = "Max. number of applications per held water:"
                msg &= "Generally:" & vbCr & vbCr
                msg &= "[Pre-flood application] prior to the initial flooding (May 3)" & vbCr
                msg &= "[Post-flood application] after the permanent flooding (May 22)" & vbCr & vbCr
                msg &= "The default value is set as May 23 to represent post-flood applications. Please revise it as needed."
            Case 50, 51
                cbxDrift.SelectedIndex = 3
                msg &= "The default value is set as Jan 1. Please revise it as needed."
            Case Else
                msg &= "The following crop calendar may be helpful for this purpose:" & vbCr & vbCr
                msg &= "Emergence (dd-mm): " & EMD & "-" & EMM & vbCr
                msg &= "Maturation (dd-mm): " & MAD & "-" & MAM & vbCr
                msg &= "Harvest (dd-mm): " & HAD & "-" & HAM & vbCr & vbCr
                msg &= "The default value is set as the date of crop emergence. Please revise it as needed."
        End Select
        ' The date hint is shown only in the "Normal" status, so loading a project shows none.
        If strModelStatus = "Normal" And msg <> Nothing Then MsgBox(msg, MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>The weather file that the scenario file names on its second line, without a folder.</summary>
    Private Function GetMetFile() As String
        ' The weather file name is on the scenario file's second line (index 1); only the text
        ' after the last backslash is kept, so "..\met\abc.dvf" gives "abc.dvf".
        Dim fline As String = File.ReadAllLines(BINPath & strCropScenario)(1)
        Dim farr() As String = fline.Split("\"c)
        Return farr(farr.Length - 1).Trim()
    End Function

    ''' <summary>
    ''' Reads the label, crop, urban and option inputs of the window into the fields that
    ''' ConstructAppData2 and the model writers read. Returns -1 after a message when an input
    ''' is missing, otherwise 1.
    ''' </summary>
    Private Function PREM_Input_Stage2() As Integer
        If Not (IsNumeric(txtDD1stAPP.Text) And IsNumeric(txtMM1stAPP.Text)) Then
            MsgBox("Please specify the date (day and month) of the first application.")
            Return -1
        End If
        DD1stAPP = CInt(txtDD1stAPP.Text)
        MM1stAPP = CInt(txtMM1stAPP.Text)

        UseInterval = 0
        If UsePattern = 20 Then
            ' A down-the-drain product reaches the water every day; its rate is a daily load.
            UseApps = 365
            UseInterval = 1
        ElseIf UsePattern >= 60 And ObnAdvAppl_Ag.Checked Then
            UseApps = dgvApps.Rows.Count
            If dgvApps.AllowUserToAddRows Then UseApps -= 1
        Else
            If Not IsNumeric(txtApps.Text) Then
                MsgBox("Please specify the number of applications.")
                Return -1
            End If
            UseApps = CInt(txtApps.Text)
            ' The interval is read only for more than one application; a single application keeps
            ' UseInterval 0.
            If UseApps > 1 Then
                If Not IsNumeric(txtInterval.Text) Then
                    MsgBox("Please specify the minimum application interval (day).")
                    Return -1
                End If
                UseInterval = CInt(txtInterval.Text)
            End If
        End If
        If UseApps < 1 Then
            MsgBox("Please specify at least one application.")
            Return -1
        End If

        UseInterval_YEAR = 1
        If chkUseInterval_YEAR.Checked Then UseInterval_YEAR = CInt(txtUseInterval_YEAR.Text)
        ' Example: UseApps 2, YEARS 30 and an application every 4 years give Floor(7.5) = 7
        ' treated years, so totApps = 14.
        totApps = CInt(UseApps * Math.Floor(YEARS / UseInterval_YEAR))

        ' Val gives 0 for blank or non-numeric text, so these boxes never stop the run.
        DEPI = Val(txtDEPI.Text)
        FEXTRC = Val(txtFEXTRC.Text)
        PLVKRT = Val(txtPLVKRT.Text)
        PLDKRT = Val(txtPLDKRT.Text)
        UPTKF = Val(txtUPTKF.Text)
        days_cropseason = 0
        If Chk2CropCycle.Checked Then days_cropseason = CInt(Txt2CropCycle.Text)

        ' The urban dialog gives the treated fractions in percent.
        If UsePattern = 50 Then
            f1t = Val(txtf1t.Text) / 100
            f2t = Val(txtf2t.Text) / 100
            f3t = Val(txtf3t.Text) / 100
            f4t = Val(txtf4t.Text) / 100
            ftIMPby = Val(txtftIMPby.Text) / 100
        End If

        ' Patterns 50 and above use the weather file of their scenario; the others one fixed file.
        If UsePattern >= 50 Then
            PRZMMetFile = GetMetFile()
        Else
            PRZMMetFile = "w23232.dvf"
        End If
        Return 1
    End Function

    ''' <summary>
    ''' One row per application of a season, in calendar order: AppData(i, 1 day, 2 month, 4 CAM,
    ''' 5 depth (cm), 6 rate (kg/ha), 7 efficiency, 8 T-band, 9 drift, 10 day of year). Patterns
    ''' 60 and above with individual applications read dgvApps, whose columns are the days after
    ''' the first application, rate, CAM, depth, efficiency and drift; blank cells keep the values
    ''' of the simple form. Otherwise UseApps applications start at the first date, UseInterval
    ''' days apart.
    ''' </summary>
    Private Function ConstructAppData2() As Single(,)
        ' Rows 1 to UseApps and columns 1 to 10 are used; row 0, column 0 and column 3 stay 0.
        Dim TotalVar As Integer = 10
        Dim ApplyRecords(UseApps, TotalVar) As Single
        ' Dates are built in the non-leap year 1961, so a first date of Feb 29 cannot be
        ' represented.
        Dim DateP As Date = New Date(1961, MM1stAPP, DD1stAPP)
        Dim ApplyDate As Date = DateP
        Dim blnTable As Boolean = UsePattern >= 60 And ObnAdvAppl_Ag.Checked
        ' The AppData column of each dgvApps column after the first.
        Dim colApp() As Integer = {0, 6, 4, 5, 7, 9}
        Dim i, j As Integer
        For i = 1 To UseApps
            ApplyRecords(i, 4) = CAM
            ApplyRecords(i, 5) = DEPI
            ApplyRecords(i, 6) = Val(txtSingleRate.Text)
            ApplyRecords(i, 7) = Val(txtAPPEFF.Text)
            ApplyRecords(i, 8) = 0 'TBAND
            ApplyRecords(i, 9) = Val(txtDRIFT.Text)
            If blnTable Then
                Dim cells As DataGridViewCellCollection = dgvApps.Rows(i - 1).Cells
                ' The first column is days after the first date; a blank cell keeps the previous
                ' row's date rather than the first date.
                If IsNumeric(cells(0).Value) Then ApplyDate = DateP.AddDays(CDbl(cells(0).Value))
                ' Leap days move to March 1.
                If ApplyDate.Month = 2 And ApplyDate.Day = 29 Then ApplyDate = ApplyDate.AddDays(1)
                ' The depth override after this loop wins over a depth typed in the row whenever
                ' CAM is 1 to 3.
                For j = 1 To 5
                    If IsNumeric(cells(j).Value) Then ApplyRecords(i, colApp(j)) = CSng(cells(j).Value)
                Next
                ' Methods 1 to 3 put the pesticide in the top 4 cm.
                If ApplyRecords(i, 4) <= 3 Then ApplyRecords(i, 5) = 4
            End If
            ApplyRecords(i, 1) = ApplyDate.Day
            ApplyRecords(i, 2) = ApplyDate.Month
            ' Day of year restarts past Dec 31: an offset of 400 days from Jan 1 lands on Feb 5 of
            ' the next year, day 36, which then sorts ahead of earlier-year dates.
            ApplyRecords(i, 10) = ApplyDate.DayOfYear
            ' Simple form: a first date of May 1 with interval 7 and 3 applications gives May 1,
            ' May 8 and May 15.
            If Not blnTable Then ApplyDate = ApplyDate.AddDays(UseInterval)
        Next

        Dim TIMES(UseApps) As Double
        For i = 1 To UseApps
            TIMES(i) = ApplyRecords(i, 10)
        Next
        ' Rows are copied in INDX order, so row i of the result is row INDX(i) of ApplyRecords.
        Dim INDX() As Integer = SysFun.sortindex(TIMES)
        Dim AppData2(UseApps, TotalVar) As Single
        For i = 1 To UseApps
            For j = 1 To TotalVar
                AppData2(i, j) = ApplyRecords(INDX(i), j)
            Next
        Next
        Return AppData2
    End Function

    ''' <summary>
    ''' Saves the chemical's values in DgvInputs (row i - 1 holds PROPVAR(i)) to chemprop; an
    ''' empty cell is saved as no value.
    ''' </summary>
    Private Sub DgvInputs_SaveData()
        ' Needs a loaded chemical whose property rows are shown in the grid.
        If CHEMNAME_P = Nothing Or DgvInputs.Rows.Count = 0 Then
            MsgBox("Select a chemical.")
            Exit Sub
        End If
        Dim i As Integer
        Dim value As Object
        ' Every cell is checked before the record is opened, so one bad cell leaves the stored
        ' record unchanged.
        For i = 1 To nPROPinDB
            value = DgvInputs.Rows(i - 1).Cells(0).Value
            If Not (value Is Nothing OrElse CStr(value).Trim = "" OrElse IsNumeric(value)) Then
                MsgBox("A number is required for " & PROPVAR(i) & ".")
                Exit Sub
            End If
        Next
        Dim rs As DAO.Recordset = OpenChemprop(CHEMNAME_P)
        rs.Edit()
        For i = 1 To nPROPinDB
            value = DgvInputs.Rows(i - 1).Cells(0).Value
            ' A blank cell is stored as null, which GetPROP later reads back as BIG.
            If value Is Nothing OrElse CStr(value).Trim = "" Then
                rs.Fields(PROPVAR(i)).Value = DBNull.Value
            Else
                rs.Fields(PROPVAR(i)).Value = CDbl(value)
            End If
        Next
        rs.Update()
        rs.Close()
        ' The inputs now match the database, so the unsaved-change flag is cleared.
        blnChemDataChange = False
        MsgBox("Chemical data of " & CHEMNAME_P & " have been saved.")
    End Sub

    ''' <summary>
    ''' Writes the current inputs as a text file for PWC or SWI (strFormat): the parent's
    ''' properties (0 for a missing or stable value), the scenario and weather file, and one line
    ''' per application of a season; each line is "value, description".
    ''' </summary>
    Private Sub SaveToPWC(ByVal strFormat As String)
        If CHEMNAME_P = Nothing Or UsePattern = 0 Then
            MsgBox("Please specify the chemical and the use pattern first.")
            Exit Sub
        End If
        TakeSeedDate()
        ' The parent's properties are re-read from the database, so unsaved grid edits are not
        ' exported; GetPROP has already shown any missing-data message.
        Dim PROP() As Single = GetPROP(CHEMNAME_P, 0)
        If PROP Is Nothing Then Exit Sub
        If PREM_Input_Stage2() = -1 Then Exit Sub
        Dim Apps(,) As Single = ConstructAppData2()

        Dim dlg As New SaveFileDialog With {
            .Filter = strFormat & " input file|*." & strFormat,
            .Title = "Save the current inputs for " & strFormat
        }
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim sw As New StreamWriter(dlg.FileName)
        sw.WriteLine(strFormat & " inputs from " & strPREM)
        sw.WriteLine(CHEMNAME_P & ", chemical")
        For i As Integer = 1 To nPROPinDB
            ' BIG values are exported as 0, and the unit of sediment toxicity is left out.
            If i <> colTOXSED_UNIT Then sw.WriteLine(If(PROP(i) = BIG, 0, PROP(i)) & ", " & PROPVAR(i) & ": " & PROPDES(i))
        Next
        sw.WriteLine(strCropScenario & ", scenario")
        sw.WriteLine(PRZMMetFile & ", weather file")
        sw.WriteLine(UseApps & ", number of applications per season")
        sw.WriteLine("day, month, rate (kg/ha), CAM, depth (cm), efficiency, drift")
        ' Each line lists day, month, rate, CAM, depth, efficiency and drift from AppData columns
        ' 1, 2, 6, 4, 5, 7 and 9, matching the header above; rates are written without the
        ' NapFactor adjustment.
        For i As Integer = 1 To UseApps
            sw.WriteLine(Apps(i, 1) & ", " & Apps(i, 2) & ", " & Apps(i, 6) & ", " & Apps(i, 4) & ", " & Apps(i, 5) & ", " & Apps(i, 7) & ", " & Apps(i, 9))
        Next
        sw.Close()
        MsgBox("The inputs have been saved for " & strFormat & ":" & vbCr & dlg.FileName)
    End Sub

End Class
