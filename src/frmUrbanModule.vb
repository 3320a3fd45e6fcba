Public Class frmUrbanModule
    'local pesticide application variables
    Dim f1 As Single  'fraction of parameter area which is previous (L)
    Dim f2 As Single ''fraction of parameter area which is directly connected impervious (L)
    Dim f3 As Single 'fraction of parameter area which is impervious, draining to pervious (L)
    Dim f4 As Single 'fraction of parameter area which is impervious, draining to directly connected impervious (L)

    ' output varaibles
    Dim f1t As Single 'fraction of treated area which is previous (L)
    Dim f2t As Single ''fraction of treated area which is directly connected impervious (L)
    Dim f3t As Single 'fraction of treated area which is impervious, draining to pervious (L)
    Dim f4t As Single 'fraction of treated area which is impervious
    Dim fIMPby As Single 'fraction of parameter area which is impervious, draining to directly connected impervious (L)
    Dim ftIMPby As Single 'fraction of treated area which is impervious, draining to directly connected impervious (L)

    Dim KdIMP As Single 'effective partitioning coefficient on impervious surfaces (L/kg)

    Dim fover As Single 'fraction of overspray
    Dim fPt As Single 'fraction of treated area which is available pervious surface for infiltration of rainfall excess
    Dim fIMPt As Single 'fraction of treated area which is available impervious surface for runoff of rainfall excess

    Dim N As Single 'parameter area (acres) for the default application method
    Dim L As Single 'parameter area length  (acres, m2) for the default application method

    Private Function UpdateFactors() As Boolean
        Dim msgstr As String

        ' update application treatment parameters using default application extent

        If cbxApplicationMethod.SelectedIndex = -1 Then
            msgstr = "Please select a predefined application method, then 'Update'." + vbCr + vbCr
            msgstr = msgstr + "Otherwise, if you want to customize an application method by manually adjusting the treated area fractions, no need to 'Update'."

            MsgBox(msgstr, vbCritical)
            Return False

        Else

            If chkGranular.Checked = True Then
                fover = 0
            Else
                fover = 0.0568
            End If

            ' All outputs are reset so that a method which sets only some of them does not keep
            ' values from a previous Update.
            f1t = 0
            f2t = 0
            f3t = 0
            f4t = 0
            ftIMPby = 0

            Dim Wground, Wwall As Single
            ' Empty or non-numeric input shows a message and returns False.
            If Not (Single.TryParse(txtWGround.Text, Wground) AndAlso Single.TryParse(txtWWall.Text, Wwall)) Then
                MsgBox("Please enter numeric widths of application.", vbCritical)
                Return False
            End If


            ' Cases match the combo item text exactly. Renaming an item in the designer sends it
            ' to Case Else. The same text is also compared in
            ' cbxApplicationMethod_SelectedIndexChanged.
            Select Case cbxApplicationMethod.SelectedItem.ToString

                Case "Broadcast application (lawn)"
                    f3t = f3
                    ' Overspray onto impervious surfaces, e.g. residential 0.12 * 0.0568 =
                    ' 0.006816. It is 0 when granular.
                    f4t = f3t * fover

                Case "Application on paved areas (driveway and walkway)"

                    If (obnResidential.Checked = True) Then f4t = 0.09
                    If (obnCommericalIndustrial.Checked = True) Then
                        f2t = 0.487
                        f4t = f4
                    End If

                Case "Perimeter treatment (including wall treatment)"

                    ' Only both widths being zero is rejected. A wall-only or ground-only band is
                    ' accepted.
                    If Wground = 0 And Wwall = 0 Then
                        msgstr = "Please specify the width of application." + vbCr + vbCr
                        msgstr = msgstr + "Note: the width could be further adjusted for certain landscape components with advanced options."
                        MsgBox(msgstr, vbCritical)
                        Return False
                    ElseIf (Wground > 10) Then
                        If (MsgBox("Application band seems too wide (>10 ft)" + vbCr + vbCr + "Continue with this value?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No) Then
                            Return False
                        End If
                    End If

                    ' note: for perimeter treatment, land-use does not matter.

                    Dim W1 As Single = 15 ' impervious-to-pervious distance (ft), this is specified manually if land-use=inner road

                    If (obnResidential.Checked = True) Then
                        ' The ground band counts only up to 3 ft here. Any width beyond 3 ft is
                        ' added in the Wground > 3 block.
                        Dim Fw1 As Single = Math.Min(Wground, 3) 'traditional application with from 15 ft from imp boundary, 3 ft band

                        ' With L = 154.92, L / 4 = 38.73. For a 1 ft wall, f2t = 58.73 and ftIMPby
                        ' = 96.19 before scaling.
                        f2t = (20 + L / 4) * Wwall
                        ftIMPby = (L / 4 * 3 - 20) * Wwall

                        f2t = f2t + (20 + W1) * Fw1
                        f4t = (Fw1 + (L / 4 - W1) / 2) * Fw1 * 2

                        ftIMPby = ftIMPby + (L / 4 * 3 - 20 + 2 * Fw1) * Fw1

                        If (Wground > 3) Then
                            Dim TrtArea As Single
                            TrtArea = (L / 4 + Wground * 2) ^ 2 - (L / 4 + 6) ^ 2 - (Wground - 3) * W1
                            ' The cap keeps the treated pervious area within the pervious share.
                            ' After scaling by N / 1.075932E+06 below, f1t + f3t can be at most f1
                            ' + f3 (0.17 for residential).
                            TrtArea = Math.Min(TrtArea, (f1 + f3) / (N / 1.075932E+06)) ' limite that area (acres) should be less than perimeter area
                            ' TrtArea is split between f1 and f3 in proportion to their shares.
                            ' For residential, f1 + f3 = 0.17, so the divisor is never zero here.
                            f1t = TrtArea * f1 / (f1 + f3)
                            f3t = TrtArea * f3 / (f1 + f3)
                            f2t = f2t + (Wground - 3) * (W1 - 6)
                            f4t = f4t + (Wground - 3) * 6
                        End If

                    End If

                    If (obnCommericalIndustrial.Checked = True) Then
                        f2t = L * Wwall
                        Dim Fw1 As Single = Math.Min(Wground, 3)
                        f4t = (L / 4 + 2 * Fw1) ^ 2 - (L / 4) ^ 2
                        If (Wground > 3) Then
                            Dim fw1_temp As Single = L / 4 + 2 * Wground
                            f3t = fw1_temp ^ 2 - (L / 4 + 6) ^ 2
                        End If
                    End If

                    ' All perimeter areas above are built in the same ft-based units. They must
                    ' all be finished before this shared scaling turns them into fractions.
                    f1t = f1t * N / 1.075932E+06
                    f2t = f2t * N / 1.075932E+06
                    f3t = f3t * N / 1.075932E+06
                    f4t = f4t * N / 1.075932E+06
                    ftIMPby = ftIMPby * N / 1.075932E+06

                Case "Crack & crevice treatment"

                    If (obnResidential.Checked = True) Then
                        f1t = 0.025
                        f3t = 0
                        f2t = 0.0093
                        f4t = 0.00895
                        ftIMPby = 0.00675
                    End If
                    If (obnCommericalIndustrial.Checked = True) Then
                        f1t = 0.025
                        f2t = 0.025

                    End If

                Case Else
                    MsgBox("unknown application method!")

            End Select

            txtf1t_adj.Text = FF(f1t * 100, 6, 3, False, True)
            txtf2t_adj.Text = FF(f2t * 100, 6, 3, False, True)
            txtf3t_adj.Text = FF(f3t * 100, 6, 3, False, True)
            txtf4t_adj.Text = FF(f4t * 100, 6, 3, False, True)
            txtftIMPby_adj.Text = FF(ftIMPby * 100, 6, 3, False, True)

            ' Boxes are re-enabled and the note hidden because the advanced options may have
            ' locked manual editing.
            txtf1t_adj.Enabled = True
            txtf2t_adj.Enabled = True
            txtf3t_adj.Enabled = True
            txtf4t_adj.Enabled = True
            txtftIMPby_adj.Enabled = True
            lblNoteAdvOptions.Visible = False
            Return True
        End If

    End Function

    Private Sub btnUpdateTreatPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click


        If (UpdateFactors() = False) Then
            Exit Sub
        End If

        If (chkAdvOptions.Checked = True) Then

            ' UpdateFactors has already written the default fractions before this refusal.
            If (obnCommericalIndustrial.Checked = True) Then
                MsgBox("Advance options for application methods are for residential uses only.")
                Return
            End If
            frmAdvAppl_Ub.ShowDialog()

        End If

    End Sub


    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        ' The boxes hold percentages and are converted back to fractions. Empty or non-numeric
        ' text shows a message.
        If Not (IsNumeric(txtf1t_adj.Text) And IsNumeric(txtf2t_adj.Text) And IsNumeric(txtf3t_adj.Text) And IsNumeric(txtf4t_adj.Text) And IsNumeric(txtftIMPby_adj.Text)) Then
            MsgBox("Please enter numeric values for the treated area fractions.", vbCritical)
            Exit Sub
        End If
        f1t = txtf1t_adj.Text / 100
        f2t = txtf2t_adj.Text / 100
        f3t = txtf3t_adj.Text / 100
        f4t = txtf4t_adj.Text / 100
        ftIMPby = txtftIMPby_adj.Text / 100

        ' Fields the user edited by hand are accepted without Update, as long as the total is not
        ' zero.
        If (f1t + f2t + f3t + f4t + ftIMPby) = 0 Then
            MsgBox("Error: Total treated area is ZERO." + vbCr + "Please specify the application method and [update] the parameters.", vbCritical)
            Exit Sub
        End If

        RegEva_main.f1 = f1
        RegEva_main.f2 = f2
        RegEva_main.f3 = f3
        RegEva_main.f4 = f4
        RegEva_main.f1t = f1t
        RegEva_main.f2t = f2t
        RegEva_main.f3t = f3t
        RegEva_main.f4t = f4t
        RegEva_main.ftIMPby = ftIMPby

        ' KdIMP is 0 unless the box is checked. chkKdIMP is hidden in the designer.
        KdIMP = 0
        If chkKdIMP.Checked = True Then
            KdIMP = txtKdIMP.Text
        End If

        RegEva_main.KdIMP = KdIMP

        RegEva_main.CAM = 9
        RegEva_main.DEPI = 0.1 ' internally defined DEPI for urban outdoor appilcations
        ' This is set only on a successful submit. Closing the window any other way leaves it
        ' unchanged.
        RegEva_main.dialog_normalclose = 1
        Me.Close()

    End Sub

    Private Sub obnResidential_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles obnResidential.CheckedChanged
        UpdateUsePattern()
    End Sub

    ''' <summary>
    ''' This runs from both radio handlers, so it fires twice per switch; only the checked button
    ''' loads values. It also discards any computed or edited fractions.
    ''' </summary>
    Private Sub UpdateUsePattern()

        ' clear all 
        f1 = 0
        f2 = 0
        f3 = 0
        f4 = 0
        fIMPby = 0

        f1t = 0
        f2t = 0
        f3t = 0
        f4t = 0
        ftIMPby = 0

        If obnResidential.Checked = True Then

            N = 201.6
            L = 154.92    'feet
            f1 = 0.05
            f2 = 0.74
            f3 = 0.12
            f4 = 0.09
            fIMPby = 0.0574

        End If

        ' fIMPby stays 0 for commercial use.
        If obnCommericalIndustrial.Checked = True Then

            N = 9
            L = 416   'feet
            f1 = 0
            f2 = 0.73
            f3 = 0.17
            f4 = 0.1

        End If

        txtf1t_adj.Text = FF(f1t * 100, 6, 3, False, True)
        txtf2t_adj.Text = FF(f2t * 100, 6, 3, False, True)
        txtf3t_adj.Text = FF(f3t * 100, 6, 3, False, True)
        txtf4t_adj.Text = FF(f4t * 100, 6, 3, False, True)
        txtftIMPby_adj.Text = FF(ftIMPby * 100, 6, 3, False, True)

    End Sub
    Private Sub obnCommericalIndustrial_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles obnCommericalIndustrial.CheckedChanged
        UpdateUsePattern()
    End Sub

    Private Sub obnRightsOfWay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateUsePattern()
    End Sub

    Private Sub chkConcreteKd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKdIMP.CheckedChanged
        txtKdIMP.Enabled = chkKdIMP.Checked
    End Sub

    Private Sub cbxApplicationMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxApplicationMethod.SelectedIndexChanged

        ' This guard avoids reading SelectedItem when nothing is selected.
        If cbxApplicationMethod.SelectedIndex = -1 Then Exit Sub

        If cbxApplicationMethod.SelectedItem.ToString = "Perimeter treatment (including wall treatment)" Then
            grpPerimeter.Enabled = True
        Else
            ' Widths and advanced options are cleared so that only a perimeter treatment uses
            ' them.
            grpPerimeter.Enabled = False
            txtWGround.Text = "0"
            txtWWall.Text = "0"
            chkAdvOptions.Checked = False
        End If

    End Sub

End Class
