''' <summary>
''' Turns label application data into a single rate in kg/ha for the main form. The Calculate click
''' handler checks that the required fields are filled and that the dilution checkbox agrees with
''' the dilution fields, then calls RateCalculation. RateCalculation parses the text boxes, converts
''' the amount and area into common units, and writes the result to txtModelRate. Apply copies
''' whatever is in txtModelRate to FrmMain.txtSingleRate, so it should run after a successful
''' calculation.
''' </summary>
Public Class RegEva_ratecal

    Private Sub BtnCalculate_Click(sender As Object, e As EventArgs) Handles btnCalculate.Click
        'Check input data
        If txtLabelArea.Text = "" Or txtAIFraction.Text = "" Or txtLabelMass.Text = "" Then
            MsgBox("Please provide necessary data to calculate application rate.")
            Exit Sub
        End If
        ' Empty dilution fields only block the calculation when the dilution option is checked.
        If txtDilutionProduct.Text = "" Or txtDilutionWater.Text = "" Then
            If chkDilution.Checked Then
                MsgBox("The dilution option is checked, but dilution parameters are not sufficiently provided." & Chr(13))
                Exit Sub
            End If
        End If
        ' Dilution values entered while the option is unchecked are ignored after the user
        ' confirms. RateCalculation reads them only when the box is checked.
        If txtDilutionProduct.Text <> "" Or txtDilutionWater.Text <> "" Then
            If chkDilution.Checked = False Then
                Dim sMsg As String
                sMsg = "Some dilution parameters are provided, but the dilution option is not selected." & Chr(13) & Chr(13)
                sMsg = sMsg & "[Yes] to continue; [No] to exit"
                Dim vbAnswer As MsgBoxResult = MsgBox(sMsg, MsgBoxStyle.Question + vbYesNo, Nothing)
                If vbAnswer = vbNo Then
                    Exit Sub
                End If
            End If
        End If

        ' This check covers only empty fields. RateCalculation checks that the values are numeric.
        RateCalculation()
    End Sub
    Private Sub RateCalculation()
        Dim fAIFrac As Single
        Dim fLabelMass As Single
        Dim fLabelArea As Single
        Dim fModelRate As Single
        Dim fLbAIPerGal As Single
        ' This default divisor is used unless a pounds-AI-per-gallon value replaces it below.
        Dim fConverGalPerIngredient As Single = 16 'for pound product application in small gallon
        Dim fDilutionRefMass As Single = 0
        Dim fDilutionRefWater As Single = 0

        'Retrieve data
        If Not IsNumeric(txtLabelArea.Text) Or Not IsNumeric(txtAIFraction.Text) Or Not IsNumeric(txtLabelMass.Text) _
            Or (chkDilution.Checked And (Not IsNumeric(txtDilutionProduct.Text) Or Not IsNumeric(txtDilutionWater.Text))) _
            Or (txtLbAIperGal.Text <> "" And Not IsNumeric(txtLbAIperGal.Text)) Then
            MsgBox("Please provide numeric values to calculate application rate.")
            Exit Sub
        End If
        ' When dilution is unchecked, both dilution values stay 0 and are never used.
        If chkDilution.Checked Then
            fDilutionRefMass = txtDilutionProduct.Text
            fDilutionRefWater = txtDilutionWater.Text
        End If
        fLabelArea = txtLabelArea.Text
        ' Square feet are converted to acres at 43560 ft2 per acre. Any other unit is treated as
        ' acres.
        If Convert.ToString(cbxUnitArea.SelectedItem) = "ft2" Then
            fLabelArea = fLabelArea / 43560
        End If

        fAIFrac = txtAIFraction.Text
        ' The percentage becomes a fraction, so 50 becomes 0.5.
        fAIFrac = fAIFrac / 100

        fLabelMass = txtLabelMass.Text

        If txtLbAIperGal.Text <> "" Then
            fLbAIPerGal = txtLbAIperGal.Text
            ' Example: with 50% AI and 4 lb AI/gal, the divisor is 128 * 0.5 / 4 = 16.
            fConverGalPerIngredient = 128 * fAIFrac / fLbAIPerGal
        End If

        'Label value may be translated to different units
        Select Case Convert.ToString(cbxUnitMass.SelectedItem)

            Case "gal.", "oz."
                If cbxUnitMass.SelectedItem.ToString = "oz." Then
                    ' Ounces are converted to gallons at 128 oz per gallon.
                    fLabelMass = fLabelMass / 128
                End If

                If chkDilution.Checked Then
                    'unit unification to 'gallon' is necessary before the division of dilution mass
                    fModelRate = (fDilutionRefMass / fDilutionRefWater) * fLabelMass / fConverGalPerIngredient
                Else
                    ' Example: 1 gal with the divisor 16 gives 1 * 128 / 16 = 8.
                    fModelRate = fLabelMass * 128 / fConverGalPerIngredient
                End If


            Case "lb."
                If chkDilution.Checked Then
                    Dim sMsg As String
                    sMsg = "For spary dilution, application rate in [pound per area] is not common." & Chr(13)
                    sMsg = sMsg & "Continue anyway? (Y/N)"
                    Dim vbAnswer As MsgBoxResult = MsgBox(sMsg, MsgBoxStyle.Question + vbYesNo, Nothing)
                    If vbAnswer = vbNo Then
                        ' Declining clears the earlier result, so Apply cannot copy a stale value.
                        Me.txtModelRate.Text = Nothing
                        Exit Sub
                    End If

                    ''unit unification to 'gallon' is necessary before the division of dilution mass
                    fModelRate = (fDilutionRefMass / fDilutionRefWater) * (fLabelMass * 16 / 128) / fConverGalPerIngredient

                Else
                    ' Without dilution, a pound amount is used unchanged as the per-area product
                    ' mass.
                    fModelRate = fLabelMass
                End If

            Case Else
                MsgBox("Please select the unit of applied form.")
                Exit Sub
        End Select

        'unit unification to 'per acre', then converted to the rate in kg/ha
        fModelRate = fModelRate * fAIFrac / fLabelArea
        ' Example: a rate of 8 with 50% AI over 2 acres gives 8 * 0.5 / 2 = 2, and 2 * 1.121 =
        ' 2.242 kg/ha.
        fModelRate = fModelRate * 1.121 '2.47105 acre / 2.20462 lb = 1.121 kg/lb

        Me.txtModelRate.Text = FIS(fModelRate, 8)
    End Sub

    Private Sub BtnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ' Copies the displayed text as it is, which may be empty if no calculation has succeeded.
        FrmMain.txtSingleRate.Text = Me.txtModelRate.Text
    End Sub

    Private Sub RegEva_ratecal_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ChkDilution_CheckedChanged(sender As Object, e As EventArgs) Handles chkDilution.CheckedChanged
        ' The dilution input group can only be edited while the option is checked.
        Me.grpMixing.Enabled = chkDilution.Checked
    End Sub
End Class
