' Turns chemical property records and form inputs into the shared arrays and fields used for a
' run, and writes the chemical data back out as a report. getPROP reads one chemprop row into a
' Single array, marks empty fields with BIG and rejects rows lacking required data; bk_FillPROP_P
' copies the parent's values into shared fields and row 0 of PROPD after putting sediment toxicity
' on one basis. The two indicator routines score PROPD values into small integers in INDICATOR,
' the non-bk one taking the highest score over rows 0 to nDeg. The use-pattern combo handler sets
' UsePattern and strUsePattern, which FillModelInput, GetMetFile, the indicator routines and the
' report all branch on, so a selection must be made first. Failing steps show a message box and
' return -1 or Nothing, and callers are expected to stop on that.
Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form


    'fills INDICATOR(stage 1): depreciated
    Private Sub bk_FillINDICATOR_Stage1()

        ' Row 4 of INDICATOR stores the use-pattern code; column 1 holds the lake scores and
        ' column 2 the sediment scores, as the comments below label them.
        INDICATOR(4, 1) = UsePattern
        INDICATOR(4, 2) = UsePattern

        ' Reads the scalar fields filled by bk_FillPROP_P, but takes toxicity from PROPD row 0, so
        ' only the parent compound is scored.
        Dim tox, toxsed, tmpVal As Single
        Dim nIND As Integer

        'INDICATOR(1:2), chemical properties
        If UsePattern = 30 Or UsePattern = 40 Or UsePattern = 50 Then
            ' Patterns 30, 40 and 50 force a score of 3 on both sides whatever the properties are.
            INDICATOR(1, 1) = 3
            INDICATOR(1, 2) = 3
        Else
            'lake
            If SOL >= 1 And FD > 20 And KOC < 100000 Then
                ' The ElseIf chain is order-sensitive and the first match wins: SOL=5, FD=30,
                ' KOC=150000 fails the first test because KOC is not below 100000, fails the
                ' second because SOL<10, and lands on KOC>=100000, giving 1.
                nIND = 3
            ElseIf SOL >= 10 And KOC <= 2000 Then
                nIND = 3
            ElseIf KOC >= 100000 Then
                nIND = 1
            ElseIf KOC >= 1000 And FD <= 1 Then
                nIND = 1
            ElseIf SOL < 0.5 And FD < 35 Then
                nIND = 1
            Else
                nIND = 2
            End If
            INDICATOR(1, 1) = nIND

            'sediment
            If FD >= 15 And KOC >= 40000 Then
                ' Same first-match rule: FD=20, KOC=50000 scores 3 on the first test, while
                ' FD=0.5, KOC=300 skips the three FD-heavy tests and reaches FD<=1, giving 1.
                nIND = 3
            ElseIf FD >= 40 And KOC >= 1000 Then
                nIND = 3
            ElseIf FD >= 40 And KOC >= 500 And SOL <= 0.5 Then
                nIND = 3
            ElseIf FD <= 1 Then
                nIND = 1
            ElseIf FD <= 2 And KOC <= 500 Then
                nIND = 1
            ElseIf FD <= 4 And KOC <= 900 And SOL >= 0.5 Then
                nIND = 1
            ElseIf FD <= 40 And KOC <= 500 And SOL >= 0.4 Then
                nIND = 1
            ElseIf FD <= 40 And KOC <= 900 And SOL >= 2 Then
                nIND = 1
            Else
                nIND = 2
            End If
            INDICATOR(1, 2) = nIND
        End If

        'INDICATOR(2:3), exposure
        'aerobic etc
        tmpVal = Math.Min(AERO_W, HYDRO)
        ' The smaller of AERO_W and HYDRO decides, with inclusive limits: AERO_W=120 and HYDRO=40
        ' give 40, which scores 2; exactly 30 also scores 2.
        If tmpVal >= 100 Then
            nIND = 3
        ElseIf tmpVal >= 30 Then
            nIND = 2
        Else
            nIND = 1
        End If
        INDICATOR(2, 1) = nIND

        tmpVal = ANAER_W
        If tmpVal >= 100 Then
            nIND = 3
        ElseIf tmpVal >= 30 Then
            nIND = 2
        Else
            nIND = 1
        End If
        INDICATOR(2, 2) = nIND

        'INDICATOR(3)
        tox = PROPD(0, colTOX)
        toxsed = PROPD(0, colTOXSED)
        ' A lower toxicity value gives a higher score, from 4 down to 1: tox=500 scores 3, and
        ' tox=10000 scores 2 because the limits are inclusive.
        If tox <= 100 Then
            nIND = 4
        ElseIf tox <= 1000 Then
            nIND = 3
        ElseIf tox <= 10000 Then
            nIND = 2
        Else
            nIND = 1
        End If
        INDICATOR(3, 1) = nIND
        If toxsed <= 100 Then
            nIND = 4
        ElseIf toxsed <= 1000 Then
            nIND = 3
        ElseIf toxsed <= 10000 Then
            nIND = 2
        Else
            nIND = 1
        End If
        INDICATOR(3, 2) = nIND


    End Sub

    'fills INDICATOR(stage 1): depreciated
    Private Sub FillINDICATOR_Stage1()

        INDICATOR(4, 1) = UsePattern
        INDICATOR(4, 2) = UsePattern

        'reset
        INDICATOR(1, 1) = 0
        ' Scores start at 0, below any score the chains assign, so the loop below keeps the
        ' maximum over rows; patterns 30, 40 and 50 overwrite them with 3.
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
            ' Row 0 is the parent and rows 1 to nDeg the degradates, matching CHEMNAMEs.
            For i = 0 To nDeg
                ' A degradate row whose colDKS and colDKF sum to zero is left out of the
                ' chemical-property scores only; row 0 is always scored, and the exposure and
                ' toxicity loops below take every row.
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
                    ' Keeps the highest score over rows: a parent scoring 1 and a degradate
                    ' scoring 3 give 3.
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
        ' Reset to 0 for the same running-maximum reason as above.
        INDICATOR(2, 2) = 0
        For i = 0 To nDeg
            aero_w1 = PROPD(i, colAERO_W)
            HYDR = PROPD(i, colHYDRO)
            anaer_w1 = PROPD(i, colANAER_W)

            'aerobic etc
            tmpVal = Math.Min(aero_w1, HYDR)
            ' Same inclusive limits as the single-row version, e.g. a degradate with min(AERO_W,
            ' HYDRO)=45 scores 2 and lifts the result if the parent scored 1.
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
        ' Because the maximum is kept and lower values score higher, the most toxic row sets each
        ' toxicity score.
        For i = 0 To nDeg
            tox = PROPD(i, colTOX)
            toxsed = PROPD(i, colTOXSED)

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
    Private Function getPROP(ByVal CHEMNAME As String, ByVal iDeg As Integer) As Single()

        ' Indexes 1 to nPROPinDB are filled from the fields named in PROPVAR; index 0 is not
        ' written here and stays 0.
        Dim PROP(nPROPinDB) As Single
        Dim i As Integer
        'open database
        Dim rs As DAO.Recordset
        ' Apostrophes are doubled so a name containing one still matches as a literal; fields are
        ' read from the recordset's current record, the first row returned.
        rs = dbase.OpenRecordset("select * from chemprop where CHEMNAME='" & Replace(CHEMNAME, "'", "''") & "'")
        For i = 1 To nPROPinDB
            ' Empty fields become BIG, the missing-data marker that every later check compares
            ' against by equality.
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
            ' SOL, KOC and TOX are required; a missing one returns Nothing so the caller can abort
            ' with -1.
            Call MsgBox("Data missing: water solubility (SOL) for " & CHEMNAME & ".", MsgBoxStyle.Critical)
            Return Nothing
        End If

        If PROP(colKOC) = BIG Then
            ' Only the parent may derive KOC from soil KD when chkKD is checked: KDsoil=2 and
            ' OC1=1 give 2/(1/100)=200; a degradate missing KOC always fails.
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
        ' A sediment toxicity value without a unit is rejected, whereas a missing sediment
        ' toxicity passes here and is handled by bk_FillPROP_P.
        If PROP(colTOXSED) <> BIG And PROP(colTOXSED_UNIT) = BIG Then

            strtemp = "Data missing: unit of sediment toxicity (TOXSED_UNIT) for " & CHEMNAME
            strtemp = strtemp & ". [TOXSED_UNIT]=1, 2, or 3: " & vbCr & vbCr
            strtemp = strtemp & "1 for μg/kg[dry sediment]" & vbCr
            strtemp = strtemp & "2 for μg/L[pore water]" & vbCr
            strtemp = strtemp & "3 for μg/g[OC]"

            Call MsgBox(strtemp, MsgBoxStyle.Critical)
            Return Nothing
        End If

        If PROP(colTOXSED_UNIT) <> BIG Then
            ' CInt rounds the stored unit, so a value such as 2.4 is accepted as 2.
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

        If PROP(colVP) = BIG Then
            ' A missing vapour pressure becomes a tiny positive value rather than BIG, so the
            ' Henry term computed from VP stays near zero instead of huge.
            PROP(colVP) = 10 ^ -15
        End If

        Return PROP

    End Function

    'fills PROPD(0,...) and chemical name for the parent compound
    Private Function bk_FillPROP_P() As Integer

        ' Returns 1 on success and -1 when data are missing or the user declines.
        Dim i As Integer
        Dim propVAL As String
        Dim PROP() As Single

        'gets chemical properties from the database 
        PROP = getPROP(CHEMNAME_P, 0)
        If PROP Is Nothing Then Return -1

        'fills
        SOL = PROP(colSOL)
        KOC = PROP(colKOC)
        ' KOC above 1000 switches sediment reporting on; it is only set here and never cleared.
        If KOC > 1000 Then
            blnSEDReporting = True
        End If
        HYDRO = PROP(colHYDRO)
        AERO = PROP(colAERO)
        ANAER = PROP(colANAER)
        FD = PROP(colFD)
        AERO_W = PROP(colAERO_W)
        ANAER_W = PROP(colANAER_W)
        MWT = PROP(colMWT)
        VP = PROP(colVP)
        AQPHOT = PROP(colAQPHOT)
        SPHOT = PROP(colSPHOT)

        Dim TOX As Single = PROP(colTOX)
        Dim TOXSED As Single = PROP(colTOXSED)
        ' Without sediment toxicity, the water value is used and the unit is set to 0, which the
        ' report later prints as an estimate; the user is asked only when KOC>1000, and otherwise
        ' the fallback is applied silently.
        If TOXSED = BIG Then
            TOXSED = TOX
            PROP(colTOXSED_UNIT) = 0
            If KOC > 1000 Then
                propVAL = "Data missing: sediment toxicity (TOXSED) for " & CHEMNAME_P & vbCr & vbCr
                propVAL = propVAL & "[Yes] (for preliminary evaluation) to estimate sediment toxicity based on water toxicity." & vbCr
                propVAL = propVAL & "[No] to return to the program and prepare the data."
                If MsgBox(propVAL, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    blnSedToxEstimate = True
                Else
                    Return -1
                End If
            End If
        ElseIf PROP(colTOXSED_UNIT) = 1 Then
            ' Units 1 and 3 are converted to the unit-2 basis, which is left as is: 100 μg/kg with
            ' focSED=0.02 and KOC=500 gives 100/0.02/500=10, and 50 μg/g OC with KOC=500 gives
            ' 50*1000/500=100.
            TOXSED = TOXSED / focSED / KOC
        ElseIf PROP(colTOXSED_UNIT) = 2 Then
        ElseIf PROP(colTOXSED_UNIT) = 3 Then
            TOXSED = TOXSED * 1000 / KOC
        End If
        PROP(colTOXSED) = TOXSED

        ' Row 0 of CHEMNAMEs and PROPD holds the parent; degradates fill rows 1 to nDeg.
        CHEMNAMEs(0) = CHEMNAME_P
        Dim n3 As Integer = nPROPinDB + nPROPaux
        For i = 1 To n3
            PROPD(0, i) = PROP(i)
        Next

        'henry
        PROPD(0, colHENRY) = VP * MWT / 760 / SOL / 8.21E-05 / 298
        ' The Henry value set just above converts vapour pressure from mmHg to atm (760) and
        ' divides by solubility, 8.21E-05 atm·m³/(mol·K) and 298 K; colHEATHenry is then given a
        ' fixed 59000.
        PROPD(0, colHEATHenry) = 59000

        Return 1

    End Function

    'fill model inputs for element run
    Private Function FillModelInput() As Integer

        UseRate = txtSingleRate.Text
        ' The optional multiplier scales the rate, e.g. a rate of 2 with a factor of 0.5 gives 1.
        If chkModifyPCA.Checked Then UseRate *= CSng(txtModifyPCA.Text)
        UseInterval = txtInterval.Text
        UseApps = txtApps.Text
        DD1stAPP = txtDD1stAPP.Text
        MM1stAPP = txtMM1stAPP.Text
        ' Holding period and concentration are reset to 0 so values from a previously selected
        ' pattern do not carry over; only pattern 40 requires a nonzero holding period.
        UseHolding = 0
        If UsePattern = 40 Then
            UseHolding = txtHolding.Text
            If UseHolding = 0 Then
                'test
                Call MsgBox("Data missing: water-holding period.", MsgBoxStyle.Critical)
                Return -1
            End If
        End If
        UseConc = 0
        If UsePattern = 30 Then
            UseConc = txtUseConc.Text
            ' Pattern 30 fails only when both the target concentration and the rate are zero.
            If UseConc = 0 And UseRate = 0 Then
                'test
                Call MsgBox("Data missing: application rate or target concentration.", MsgBoxStyle.Critical)
                Return -1
            End If
        End If

        Dim i As Integer
        Dim strInput As String
        ' Answering Yes to the SPHOT question leaves the value at BIG, which the report shows as
        ' "NA or stable"; a missing MWT in any row always stops the run.
        For i = 0 To nDeg
            If UsePattern = 50 Then
                If PROPD(i, colSPHOT) = BIG Then
                    strInput = "Data missing: soil photolysis half-life (SPHOT) for " & CHEMNAMEs(i) & "." & vbCr & vbCr
                    strInput = strInput & "[Yes] to assume STABLE soil photolysis." & vbCr
                    strInput = strInput & "[No] to return to the program and input the data."
                    If MsgBox(strInput, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Return -1
                    End If
                End If
            End If
            If PROPD(i, colMWT) = BIG Then
                'test
                Call MsgBox("Data missing: molecular weight (MWT) for " & CHEMNAMEs(i) & ".", MsgBoxStyle.Critical)
                Return -1
            End If
        Next

        Return 1

    End Function

    Private Sub obxHPattern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles obxHPattern.CheckedChanged
        ' Controls are only enabled here; unchecking the option does not disable them.
        If obxHPattern.Checked Then
            cbxHPattern.Enabled = True
            grbRate.Enabled = True
            grpDRIFT.Enabled = True
            grpReceivingWaterScenario.Enabled = True
        End If
    End Sub

    Private Function GetMetFile() As String
        ' Reads the file named by strUsePattern, the Scenario value set by the combo handler, so
        ' APPPath must end with a path separator.
        Dim ff As New IO.StreamReader(APPPath & "PL6\" & strUsePattern)
        Dim fline As String = ff.ReadLine
        ' Only the second line is kept, and anything up to its last backslash is dropped, so
        ' "dir\sub\file.txt" becomes "file.txt".
        fline = ff.ReadLine
        ff.Close()
        If fline.IndexOf("\") >= 0 Then
            Dim farr() As String = fline.Split("\"c)
            fline = farr(farr.Length - 1)
        End If
        Return fline
    End Function

    Private Sub cbxHPattern_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxHPattern.SelectedIndexChanged

        ' A cleared selection leaves every setting as it was.
        If cbxHPattern.SelectedItem Is Nothing Then Exit Sub

        blnCoastUsePattern = False

        strUsePattern = cbxHPattern.SelectedItem.ToString
        Dim rs As DAO.Recordset = dbase.OpenRecordset("usepattern", DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' FindFirst moves to the first row whose Name1 matches; strUsePattern first holds the
        ' displayed name and is then replaced by that row's Scenario value.
        rs.FindFirst("Name1='" & Replace(strUsePattern, "'", "''") & "'")
        UsePattern = CInt(rs.Fields("UsePattern").Value)
        strUsePattern = rs.Fields("Scenario").Value
        blnCoastUsePattern = rs.Fields("Coast").Value
        EMD = rs.Fields("EMD").Value
        EMM = rs.Fields("EMM").Value
        MAD = rs.Fields("MAD").Value
        MAM = rs.Fields("MAM").Value
        HAD = rs.Fields("HAD").Value
        HAM = rs.Fields("HAM").Value

        ' The first-application boxes are prefilled with the emergence day and month from the
        ' pattern row.
        txtDD1stAPP.Text = EMD
        txtMM1stAPP.Text = EMM

        Ksat1 = CSng(rs.Fields("Ksat1").Value)
        rs.Close()
        rs = Nothing

        ' Controls go back to their defaults first, and the Select below overrides them per
        ' pattern, so switching patterns never leaves one pattern's settings behind.
        grpDRIFT.Enabled = True
        lblAPPS.Text = "Max. number of applications per year:"
        obnUseRate.Checked = True
        obnUseConc.Enabled = False
        txtUseConc.Enabled = False
        lblHolding.Enabled = False
        txtHolding.Enabled = False
        grpDRIFT.Enabled = True
        grpReceivingWaterScenario.Enabled = True
        frmAdvAppl_Ag.chkApps.Checked = False

        Dim msg As String = Nothing
        Select Case UsePattern
            Case 30
                ' Patterns 30, 40 and 50 fix the drift choice at index 3 and lock the drift group;
                ' pattern 40 also locks the receiving-water group.
                cbxDrift.SelectedIndex = 3
                grpDRIFT.Enabled = False
                obnUseConc.Enabled = True
                obnUseConc.Checked = True
                txtUseConc.Enabled = True
                msg = "The date of the first application should be determined based on the label information and the modeling scenario. "
                msg = msg & "The default value is set as Jan 1. Please revise it as needed."
            Case 40
                cbxDrift.SelectedIndex = 3
                grpDRIFT.Enabled = False
                lblHolding.Enabled = True
                txtHolding.Enabled = True
                grpReceivingWaterScenario.Enabled = False
                lblAPPS.Text = "Max. number of applications per held water:"
                msg = "The date of the first application should be determined based on the label information and the modeling scenario, generally:" & vbCr & vbCr
                msg = msg & "[Pre-flood application] prior to the initial flooding (May 3)" & vbCr
                msg = msg & "[Post-flood application] after the permanent flooding (May 22)" & vbCr & vbCr
                msg = msg & "The default value is set as May 23 to represent post-flood applications. Please revise it as needed."
            Case 50
                cbxDrift.SelectedIndex = 3
                grpDRIFT.Enabled = False
                msg = "The date of the first application should be determined based on the label information and the modeling scenario. "
                msg = msg & "The default value is set as Jan 1. Please revise it as needed."
            Case Else
                grpDRIFT.Enabled = True
                msg = "The date of the first application should be determined based on the label information and the modeling scenario. "
                msg = msg & "The following crop calendar may be helpful for this purpose:" & vbCr & vbCr
                msg = msg & "Emergence (dd-mm): " & EMD & "-" & EMM & vbCr
                msg = msg & "Maturation (dd-mm): " & MAD & "-" & MAM & vbCr
                msg = msg & "Harvest (dd-mm): " & HAD & "-" & HAM & vbCr & vbCr
                msg = msg & "The default value is set as the date of crop emergence. Please revise it as needed."
        End Select
        ' The guidance message is shown only when strModelStatus is "Normal".
        If strModelStatus = "Normal" Then
            Call MsgBox(msg, MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' Writes to a writer owned by the caller, flushing at the end without closing it.
    ''' </summary>
    Private Sub ExportReport_ChemicalData(ByVal pWriter As IO.StreamWriter)

        Call pWriter.WriteLine("Active ingredient: " & CHEMNAME_P)
        Dim msg As String
        Dim i As Integer
        If nDeg > 0 Then
            msg = "     Degradate(s): "
            ' Degradate names are joined with commas, e.g. nDeg=2 gives "A, B".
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
                ' For the parent, reaching colTOXSED_UNIT ends that row's listing, so later
                ' columns are not printed for it; for degradates this column is just skipped.
                If j = colTOXSED_UNIT Then
                    If i = 0 Then Exit For
                Else
                    ' BIG values print as "NA or stable" instead of the sentinel number.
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
                    If j = colTOXSED Then
                        ' Sediment toxicity is printed only when sediment reporting is on, and a
                        ' unit of 0, set by bk_FillPROP_P, adds the note that it was estimated.
                        If blnSEDReporting Then
                            Call pWriter.WriteLine(SysFun.FD(PROPD(i, colTOXSED).ToString, 15, True, " ") & " | " & PROPDES(j))
                            If PROPD(i, colTOXSED_UNIT) = 0 Then Call pWriter.WriteLine("                  estimated from water toxicity")
                        End If
                    Else
                        ' For the parent with chkKD checked, the KOC line is replaced by the soil
                        ' and receiving-water KD lines.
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

End Class
