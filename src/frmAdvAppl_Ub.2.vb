''' <summary>
''' Lets the user choose an application method for each outdoor surface and turns those choices into
''' adjusted fractions written back to frmUrbanModule. Each combo box change goes through
''' ChangeAppMethod, which enables the width box only for "Perimeter" and, for horizontal surfaces,
''' recolors a matching button in Panel1. Clicking update seeds f1t from the main form, clears f2t,
''' f4t and ftIMPby, lets CalculateF add every surface's share, then UpdateF writes the fields back
''' as percentages and the main form's adjustment boxes are locked. Picking a scenario presets the
''' combo boxes and widths, which fires the same change handlers.
''' </summary>
Public Class frmAdvAppl_Ub
    ''' <summary>
    ''' Fractions, not percentages, built up by CalculateF: f1t starts from the main form's value,
    ''' while the other three start at zero on each update.
    ''' </summary>
    Dim f2t, f4t, f1t, ftIMPby As Single
    ''' <summary>
    ''' Indexed by application method: 0 for no selection or "Not treated", 1 for "Perimeter", 2 for
    ''' "Crack &amp; crevice".
    ''' </summary>
    Dim AppMethodColor(3) As System.Drawing.Color



    ''' <summary>
    ''' Each handler passes a component name that must equal the suffix of its "cbx", "txt" and "b"
    ''' controls, because ChangeAppMethod finds those controls by building the name.
    ''' </summary>
    Private Sub cbxWalkwayBack_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxWalkwayBack.SelectedIndexChanged

        ChangeAppMethod("WalkwayBack")

    End Sub

    Private Sub cbxWalkwayFront_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxWalkwayFront.SelectedIndexChanged

        ChangeAppMethod("WalkwayFront")

    End Sub

    Private Sub cbxInterface_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxInterface.SelectedIndexChanged

        ChangeAppMethod("Interface")

    End Sub

    Private Sub cbxDriveway_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxDriveway.SelectedIndexChanged

        ChangeAppMethod("Driveway")

    End Sub

    Private Sub cbxSidewalk_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSidewalk.SelectedIndexChanged

        ChangeAppMethod("Sidewalk")

    End Sub

    Private Sub cbxWallBack_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxWallBack.SelectedIndexChanged

        ChangeAppMethod("WallBack")

    End Sub

    Private Sub cbxWallFront_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxWallFront.SelectedIndexChanged

        ChangeAppMethod("WallFront")

    End Sub

    Private Sub cbxGarageDoor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxGarageDoor.SelectedIndexChanged

        ChangeAppMethod("GarageDoor")

    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        ' These are cleared so that pressing update twice does not add the contributions twice;
        ' f1t is not cleared but reloaded below.
        f2t = 0
        f4t = 0
        ftIMPby = 0

        ' The main form holds a percentage, so a text of "5" becomes 0.05 here, and CalculateF
        ' adds its increments on top of it.
        f1t = frmUrbanModule.txtf1t_adj.Text / 100

        ' On a missing or unreadable width, CalculateF has already shown a message, and the main
        ' form is left unchanged and this dialog stays open.
        If Not CalculateF() Then Exit Sub

        UpdateF()
        ' The adjusted boxes are locked once advanced values are written; txtf3t_adj is locked as
        ' well but is not rewritten by UpdateF.
        frmUrbanModule.txtf1t_adj.Enabled = False
        frmUrbanModule.txtf2t_adj.Enabled = False
        frmUrbanModule.txtf3t_adj.Enabled = False
        frmUrbanModule.txtf4t_adj.Enabled = False
        frmUrbanModule.txtftIMPby_adj.Enabled = False

        frmUrbanModule.lblNoteAdvOptions.Visible = True

        Me.Close()

    End Sub
    Private Sub UpdateF()

        ' Each fraction is multiplied by 100, which reverses the division in btnUpdate_Click,
        ' before being passed to FF.
        frmUrbanModule.txtf1t_adj.Text = FF(f1t * 100, 6, 3, False, True)

        frmUrbanModule.txtf2t_adj.Text = FF(f2t * 100, 6, 3, False, True)

        frmUrbanModule.txtf4t_adj.Text = FF(f4t * 100, 6, 3, False, True)

        frmUrbanModule.txtftIMPby_adj.Text = FF(ftIMPby * 100, 6, 3, False, True)

    End Sub
    Private Sub ResCalculator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Index 3 of the array is never assigned here, so only indices 0 to 2 have colors.
        AppMethodColor(0) = System.Drawing.SystemColors.Control
        AppMethodColor(1) = System.Drawing.SystemColors.HotTrack
        AppMethodColor(2) = System.Drawing.SystemColors.GradientActiveCaption


    End Sub
    Private Sub ChangeAppMethod(ByVal ComponentName As String)

        Dim CurAppIndex As Integer
        Dim CurCbxIndex As Integer


        Dim CurImpCbx As System.Windows.Forms.ComboBox
        Dim CurImpTxB As System.Windows.Forms.TextBox
        Dim CurImpBtn As System.Windows.Forms.Button


        Select Case ComponentName
            Case "WallBack", "WallFront", "GarageDoor"


                ' Vertical surfaces are looked up inside grbVerticalIMP and have no method button,
                ' so only the width box's enabled state changes for them.
                CurImpCbx = CType(grbVerticalIMP.Controls("cbx" & ComponentName), System.Windows.Forms.ComboBox)
                CurImpTxB = CType(grbVerticalIMP.Controls("txt" & ComponentName), System.Windows.Forms.TextBox)

                CurCbxIndex = CurImpCbx.SelectedIndex

                ' The width box is disabled first and re-enabled only for "Perimeter", so it never
                ' stays enabled after switching to another method.
                CurImpTxB.Enabled = False


                If CurImpCbx.SelectedItem Is Nothing Then Exit Sub

                Select Case CurImpCbx.SelectedItem.ToString

                    Case "Perimeter"
                        CurImpTxB.Enabled = True


                End Select

                ' Leaving here skips the button coloring below, which needs CurImpBtn and is only
                ' set for horizontal surfaces.
                Exit Sub
            Case Else

                CurImpCbx = CType(grbHorizontalIMP.Controls("cbx" & ComponentName), System.Windows.Forms.ComboBox)
                CurImpTxB = CType(grbHorizontalIMP.Controls("txt" & ComponentName), System.Windows.Forms.TextBox)
                CurImpBtn = CType(Panel1.Controls("b" & ComponentName), System.Windows.Forms.Button)

                CurCbxIndex = CurImpCbx.SelectedIndex

                CurImpTxB.Enabled = False
                ' Index -1 happens when a scenario clears the combo box; SelectedItem is Nothing
                ' then, so the jump avoids calling ToString on it and shows the "Not treated"
                ' color.
                If CurCbxIndex = (-1) Then
                    CurAppIndex = 0
                    GoTo Finish
                End If


                Select Case CurImpCbx.SelectedItem.ToString

                    Case "Not treated"
                        CurAppIndex = 0

                    Case "Perimeter"
                        CurImpTxB.Enabled = True
                        CurAppIndex = 1

                    Case "Crack & crevice"
                        CurAppIndex = 2

                End Select
Finish:

        End Select


        ' If the selected text matches none of the three cases, CurAppIndex keeps its default of
        ' 0.
        CurImpBtn.BackColor = AppMethodColor(CurAppIndex)
        If ComponentName = "Interface" Then


            ' Only the interface button is hidden when untreated; the other buttons stay visible
            ' and just return to the control color.
            If CurAppIndex = 0 Then
                CurImpBtn.Visible = False
            Else
                CurImpBtn.Visible = True
            End If


        End If


    End Sub
    ''' <summary>
    ''' Returns False at the first width that cannot be converted to Single; contributions added
    ''' before that point stay in the fields until the next update clears them.
    ''' </summary>
    Private Function CalculateF() As Boolean


        Dim Flotf2t, Flotf4t, Flotwidth As Single


        If cbxWalkwayBack.SelectedItem IsNot Nothing Then

            If cbxWalkwayBack.SelectedItem.ToString = "Crack & crevice" Then

                ' "Crack & crevice" adds fixed amounts to f1t and to the matching fractions, so
                ' for the front walkway f1t grows by 0.0013175 + 0.00196 = 0.0032775.
                Flotf4t = 0.00675
                ftIMPby += Flotf4t
                f1t += Flotf4t

            End If
            If cbxWalkwayBack.SelectedItem.ToString = "Perimeter" Then
                Try
                    ' The text is converted to Single implicitly, so an empty or non-numeric entry
                    ' throws and is reported instead of being used.
                    Flotwidth = txtWalkwayBack.Text
                Catch ex As Exception
                    MsgBox("Please specify application width on walkway (backyard).")
                    Return False
                End Try

                ' Widths above 3 are capped for both walkways; the interface and wall widths below
                ' are not capped.
                Flotwidth = Math.Min(Flotwidth, 3)

                ' For a width of 3 this adds (96.19 × 3 + 2 × 9) / 5337 = 306.57 / 5337, about
                ' 0.0574, to ftIMPby only; f1t is not raised for "Perimeter".
                ftIMPby += (96.19 * Flotwidth + 2 * Flotwidth * Flotwidth) / 5337

            End If

        End If


        If cbxWalkwayFront.SelectedItem IsNot Nothing Then

            If cbxWalkwayFront.SelectedItem.ToString = "Crack & crevice" Then

                Flotf2t = 0.0013175
                f2t += Flotf2t

                Flotf4t = 0.00196
                f4t += Flotf4t

                f1t += Flotf2t + Flotf4t

            End If

            If cbxWalkwayFront.SelectedItem.ToString = "Perimeter" Then

                Try
                    Flotwidth = txtWalkwayFront.Text
                Catch ex As Exception
                    MsgBox("Please specify application width on walkway (frontyard).")
                    Return False

                End Try

                Flotwidth = Math.Min(Flotwidth, 3)


                ' For a width of 0.5, f2t gains 10 / 5337 ≈ 0.00187 and f4t gains (0.5 + 11.865) ×
                ' 0.5 × 2 / 5337 ≈ 0.00232.
                f2t += 20 * Flotwidth / 5337
                f4t += (Flotwidth + 11.865) * Flotwidth * 2 / 5337

            End If

        End If

        If cbxInterface.SelectedItem IsNot Nothing Then


            If cbxInterface.SelectedItem.ToString = "Perimeter" Then
                Try
                    Flotwidth = txtInterface.Text
                Catch ex As Exception
                    MsgBox("Please specify application width on garage door-driveway interface.")
                    Return False
                End Try

                f2t += 15 * Flotwidth / 5337

            End If

        End If


        If cbxDriveway.SelectedItem IsNot Nothing Then

            If cbxDriveway.SelectedItem.ToString = "Crack & crevice" Then

                Flotf2t = 0.008
                f2t += Flotf2t

                Flotf4t = 0.004
                f4t += Flotf4t
                f1t += Flotf2t + Flotf4t

            End If

        End If

        If cbxSidewalk.SelectedItem IsNot Nothing Then

            If cbxSidewalk.SelectedItem.ToString = "Crack & crevice" Then


                Flotf4t = 0.002975
                f4t += Flotf4t

                f1t += Flotf4t

            End If

        End If

        If cbxWallBack.SelectedItem IsNot Nothing Then

            If cbxWallBack.SelectedItem.ToString = "Perimeter" Then
                Try
                    Flotwidth = txtWallBack.Text
                Catch ex As Exception
                    MsgBox("Please specify application width on wall (backyard).")
                    Return False
                End Try


                ' The back wall adds only to ftIMPby, unlike the front wall and garage door, which
                ' add to f2t.
                ftIMPby += 96.19 * Flotwidth / 5337

            End If

        End If


        If cbxWallFront.SelectedItem IsNot Nothing Then

            If cbxWallFront.SelectedItem.ToString = "Perimeter" Then
                Try
                    Flotwidth = txtWallFront.Text
                Catch ex As Exception
                    MsgBox("Please specify application width on wall (frontyard).")
                    Return False

                End Try


                f2t += 43.73 * Flotwidth / 5337

            End If

        End If

        If cbxGarageDoor.SelectedItem IsNot Nothing Then

            If cbxGarageDoor.SelectedItem.ToString = "Perimeter" Then
                Try
                    Flotwidth = txtGarageDoor.Text
                Catch ex As Exception
                    MsgBox("Please specify application width on garage door.")
                    Return False

                End Try


                f2t += 15 * Flotwidth / 5337

            End If

        End If
        ' All surfaces with no selection or with a method other than those checked add nothing.
        Return True
    End Function


    Private Sub cbxScenario_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxScenario.SelectedIndexChanged

        ShowPredefinedScenario(cbxScenario.SelectedIndex)

    End Sub
    Private Sub ShowPredefinedScenario(ByVal i As Integer)

        Dim ScenarioText As String

        ' Setting SelectedIndex fires each combo box's change handler, so width boxes and button
        ' colors update as each preset is applied; any other index changes nothing.
        Select Case i

            Case 0

                ScenarioText = "Description: 3-ft up but NOT to vertical surfaces connected to driveway, " & vbCr
                ScenarioText &= "and restricted applications to all horizontal impervious surfaces."

                Me.lblScenario.Text = ScenarioText
                Me.cbxWalkwayBack.SelectedIndex = 2
                Me.cbxWalkwayFront.SelectedIndex = 2
                ' Index -1 clears a selection, so CalculateF skips that surface entirely.
                Me.cbxInterface.SelectedIndex = (-1)
                Me.cbxDriveway.SelectedIndex = 1
                Me.cbxSidewalk.SelectedIndex = 1
                Me.cbxWallBack.SelectedIndex = 1
                ' The width is written after the matching combo box is set, so the box is already
                ' enabled when a "Perimeter" choice needs it.
                Me.txtWallBack.Text = 3
                Me.cbxWallFront.SelectedIndex = (-1)
                Me.cbxGarageDoor.SelectedIndex = (-1)

            Case 1

                ScenarioText = "Description: 6-in up and 6-in out, NO application to upper driveway."

                Me.lblScenario.Text = ScenarioText
                Me.cbxWalkwayBack.SelectedIndex = 1
                ' A width of 0.5 is well under the walkway cap of 3, so CalculateF uses it as
                ' entered.
                Me.txtWalkwayBack.Text = 0.5
                Me.cbxWalkwayFront.SelectedIndex = 1
                Me.txtWalkwayFront.Text = 0.5
                Me.cbxInterface.SelectedIndex = (-1)
                Me.cbxDriveway.SelectedIndex = (-1)
                Me.cbxSidewalk.SelectedIndex = (-1)
                Me.cbxWallBack.SelectedIndex = 1
                Me.txtWallBack.Text = 0.5
                Me.cbxWallFront.SelectedIndex = 1
                Me.txtWallFront.Text = 0.5
                Me.cbxGarageDoor.SelectedIndex = (-1)


        End Select


    End Sub


End Class
