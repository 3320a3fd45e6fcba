''' <summary>
''' Converts a seed-treatment rate into an application rate in kg/ha and hands it to FrmMain.
''' Picking a crop fills in a default seeding rate in lb/ac and a depth in cm. Calculate checks the
''' inputs, converts the chosen unit and shows the result. Apply copies whatever is shown to
''' FrmMain, so Calculate should run first.
''' </summary>
Public Class FrmSeedRateCalc
    Private Sub CbxRate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxRateUnit.SelectedIndexChanged
        ' Only the fl oz unit (index 1) needs an AI concentration in lb per gallon.
        TxtLbAIperGal.Enabled = (Me.CbxRateUnit.SelectedIndex = 1)
    End Sub

    Private Sub CbxCrop_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxCrop.SelectedIndexChanged
        Dim seedRate As Single
        Dim seedDepth As Single
        ' Old values are cleared first, so the user-defined choice leaves both boxes blank and
        ' depth enabled for manual entry.
        TxtSeedRate.Text = Nothing
        TxtSeedDepth.Text = Nothing
        TxtSeedDepth.Enabled = True
        Dim selectedCrop As String = Me.CbxCrop.SelectedItem.ToString
        Select Case selectedCrop
            Case "<User defined by rate and depth>" '<User defined by rate and depth>
                Exit Sub
            Case "Corn" 'Corn
                seedDepth = 3.81 'cm
                seedRate = 10 'lb/ac.
            Case "Cotton" 'Cotton
                seedDepth = 1.27 'cm
                seedRate = 18.89 'lb/ac.
            Case "Potato" 'Potato
                seedDepth = 12.7 'cm
                seedRate = 2700 'lb/ac.
            Case "Rice (water-seeded)" 'Rice (water-seeded)
                seedRate = 200 'lb/ac.
                TxtSeedRate.Text = seedRate
                ' With depth disabled, the check below skips writing a depth, so the box stays
                ' blank.
                TxtSeedDepth.Enabled = False 'Do not enter seeding depth for water-seeded rice
            Case "Rice (dry-seeded)" 'Rice (dry-seeded)
                seedRate = 100 'lb/ac.
                TxtSeedRate.Text = seedRate
                TxtSeedDepth.Enabled = False 'Do not enter seeding depth for dry-seeded rice
            Case "Sorghum" 'Sorghum
                seedDepth = 5.08 'cm
                seedRate = 47.5 'lb/ac.
            Case "Soybean" 'Soybean
                seedDepth = 1.91 'cm
                seedRate = 80 'lb/ac.
            Case "Sugar beets" 'Sugar beets
                seedDepth = 1.27 'cm
                seedRate = 9 'lb/ac.
            Case "Wheat" 'Wheat
                seedDepth = 2.54 'cm
                seedRate = 126 'lb/ac.
            Case Else
                ' An unlisted crop writes 0 into both boxes after the message.
                seedDepth = 0
                seedRate = 0
                MsgBox("No data for the crop of " & selectedCrop)
        End Select
        TxtSeedRate.Text = seedRate
        If TxtSeedDepth.Enabled Then
            TxtSeedDepth.Text = seedDepth
        End If
    End Sub

    Private Sub BtnCalculate_Click(sender As Object, e As EventArgs) Handles BtnCalculate.Click
        ' Blank inputs are caught before parsing so each gets its own message.
        If TxtSeedRate.Text = Nothing Then
            MsgBox("Seeding rate is missing.")
            Exit Sub
        End If
        If TxtAppRate.Text = Nothing Then
            MsgBox("Application rate is missing.")
            Exit Sub
        End If
        If (CbxRateUnit.SelectedIndex = 1 And TxtLbAIperGal.Text = Nothing) Then
            MsgBox("AI concentration is missing.")
            Exit Sub
        End If

        Dim seedRate As Single
        Dim rateInputFromUser As Single
        If Not Single.TryParse(TxtSeedRate.Text, seedRate) Then
            MsgBox("Seeding rate must be a number.")
            Exit Sub
        End If
        If Not Single.TryParse(TxtAppRate.Text, rateInputFromUser) Then
            MsgBox("Application rate must be a number.")
            Exit Sub
        End If
        Dim rate_kg_ha As Single

        ' The 1.121 factor converts lb/ac to kg/ha. For a 10 lb/ac seed rate and 0.5 lb/100 lb
        ' seed, 10*0.5/100 = 0.05 lb/ac, which gives 0.05605 kg/ha.
        If (CbxRateUnit.SelectedIndex = 0) Then 'lb/100 lb-seed
            rate_kg_ha = seedRate * rateInputFromUser / 100
            rate_kg_ha = rate_kg_ha * 1.121
        ElseIf (CbxRateUnit.SelectedIndex = 1) Then 'Fl oz/100 lb-seed
            Dim lbAIperGal As Single
            If Not Single.TryParse(TxtLbAIperGal.Text, lbAIperGal) Then
                MsgBox("AI concentration must be a number.")
                Exit Sub
            End If
            ' Dividing fl oz by 128 gives gallons, and multiplying by lb AI/gal gives lb AI per
            ' 100 lb seed. For 100 lb/ac, 4 fl oz and 4 lb/gal, the result is 0.125 lb/ac, or
            ' about 0.140 kg/ha.
            rate_kg_ha = seedRate / 128 * lbAIperGal * rateInputFromUser / 100
            rate_kg_ha = rate_kg_ha * 1.121
        ElseIf (CbxRateUnit.SelectedIndex = 2) Then 'g/100 kg-seed
            ' g per 100 kg over 1000 is the same mass ratio as lb per 100 lb. For 126 lb/ac and 50
            ' g, the result is 0.063 lb/ac.
            rate_kg_ha = seedRate / 1000 * rateInputFromUser / 100
            rate_kg_ha = rate_kg_ha * 1.121
        End If
        ' With no unit selected, rate_kg_ha stays 0.
        txtModelRate.Text = FLuo(rate_kg_ha)
    End Sub

    Private Sub BtnApply_Click(sender As Object, e As EventArgs) Handles BtnApply.Click
        FrmMain.txtSingleRate.Text = txtModelRate.Text
        ' A blank depth leaves FrmMain's existing depth untouched.
        If TxtSeedDepth.Text <> Nothing Then
            FrmMain.txtDEPI.Text = TxtSeedDepth.Text
        End If
    End Sub
End Class
'http://edis.ifas.ufl.edu/ag287
'http://extoxnet.orst.edu/ghindex.html
'https://www.epa.gov/pesticide-science-and-assessing-pesticide-risks/guidance-assessing-pesticide-applied-seeds
