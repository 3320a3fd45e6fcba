''' <summary>
''' Turns a per-surface choice of pesticide application method and treatment width into five area
''' fractions (f1t, f2t, f3t, f4t, ftIMPby) and writes them, times 100, into FrmMain's text boxes.
''' LoadForm is the entry point and must run first: it sets the lot constants (SL, Aunit, ffy,
''' fover) from FrmMain's options and rebuilds AppInfo with the seven surface names. It then either
''' shows this form modally or fills AppInfo from a preset method name and computes at once. In the
''' dialog, the combo boxes drive ChangeAppMethod, and the Update button gathers the controls into
''' AppInfo. CalculateFt_Main then sends each AppInfo row to the pervious, residential or commercial
''' routine, and all three add into the shared fraction fields.
''' </summary>
Public Class FrmAdvAppl_Ub
    ''' <summary>
    ''' Running totals, set to zero by CalculateFt_Main and afterwards only added to by the
    ''' CalculateFt_ routines.
    ''' </summary>
    Dim f2t As Single
    Dim f4t As Single
    Dim f1t, f3t As Single
    ''' <summary>
    ''' ffy is fixed at 0.38 in LoadForm. Most treated areas are split so that a share of ffy goes
    ''' to f2t or f4t and a share of 1 - ffy goes to ftIMPby. fover is 0 when FrmMain.ChkGranular is
    ''' checked and 0.0568 otherwise.
    ''' </summary>
    Dim ftIMPby, fover, ffy As Single
    Dim SL As Single
    ''' <summary>
    ''' SL and Aunit are the lot constants set in LoadForm (38.73 and 5337 for residential, 103.75
    ''' and 119599 for commercial); Aunit is the divisor that turns every computed area into a
    ''' fraction.
    ''' </summary>
    Dim Aunit As Single
    ''' <summary>
    ''' Either "Residential" or "Commercial", set in LoadForm; it chooses both the layout in
    ''' ChangeGUI_byLotType and the per-surface routine in CalculateFt_Main.
    ''' </summary>
    Dim strLotType As String
    ''' <summary>
    ''' 1-based table of rows 1..nSurfaces. Column 1 holds the surface name, column 2 the method,
    ''' column 3 the width text and column 4 a note ("Buffer" or "NoFront"). Index 0 of each
    ''' dimension is unused.
    ''' </summary>
    Dim AppInfo(,) As String
    Dim nSurfaces As Integer      ' Number of surfaces must change if more surfaces are added



    ''' <summary>
    ''' Each combo handler passes the name suffix shared by its cbx, txt and (for some surfaces) b
    ''' controls, so ChangeAppMethod can find them by name.
    ''' </summary>
    Private Sub CbxWalkwayBack_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxWalkway.SelectedIndexChanged

        ChangeAppMethod("Walkway")
    End Sub

    Private Sub CbxInterface_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxInterface.SelectedIndexChanged
        ChangeAppMethod("Interface")
    End Sub

    Private Sub CbxDriveway_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxDriveway.SelectedIndexChanged
        ChangeAppMethod("Driveway")
    End Sub

    Private Sub CbxSidewalk_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxSidewalk.SelectedIndexChanged
        ChangeAppMethod("Sidewalk")
    End Sub

    Private Sub CbxWallBack_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxWall.SelectedIndexChanged
        ChangeAppMethod("Wall")
    End Sub

    Private Sub CbxGarageDoor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxGarageDoor.SelectedIndexChanged
        ChangeAppMethod("GarageDoor")
    End Sub

    ''' <summary>
    ''' Looks up each row's controls by "cbx"/"txt" plus the surface name, so a control renamed in
    ''' the designer makes DirectCast return Nothing and the next member access fail.
    ''' </summary>
    Private Sub Build_AppInfo_fromGUI()      '  AppInfo arry must matach number of surfaces in UI, e.g., FrmAdvAppl_Ub
        Dim cbx As ComboBox
        Dim txt As TextBox
        Dim strSurface As String
        ' Set up Information array
        For i = 1 To nSurfaces
            strSurface = AppInfo(i, 1)
            cbx = DirectCast(GrpComponents.Controls.Item("cbx" & strSurface), ComboBox)
            txt = DirectCast(GrpComponents.Controls.Item("txt" & strSurface), TextBox)
            ' With no selection the method already in column 2 is kept; the width text is always
            ' overwritten, and an empty box later reads as width 0.
            If Not cbx.SelectedItem = Nothing Then
                AppInfo(i, 2) = cbx.SelectedItem.ToString
            End If
            AppInfo(i, 3) = txt.Text
        Next

        ' Row 7 is Pervious and row 5 is Wall, following the order set in LoadForm; these notes
        ' are read by CalculateFt_Pervious and the Wall cases.
        If ChkBuffer.Checked = True Then
            AppInfo(7, 4) = "Buffer"
        End If

        If ChkNoFrontWall.Checked = True Then
            AppInfo(5, 4) = "NoFront"
        End If

    End Sub
    ''' <summary>
    ''' Gather inputs, recompute, push to FrmMain, then close. Closing the dialog any other way
    ''' leaves FrmMain's values untouched.
    ''' </summary>
    Private Sub BtnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Build_AppInfo_fromGUI()
        CalculateFt_Main()
        UpdateF()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each fraction is multiplied by 100 before it is passed to FF with the same formatting
    ''' arguments, so a fraction of 0.0123 is handed over as 1.23.
    ''' </summary>
    Private Sub UpdateF()
        FrmMain.txtf1t.Text = FF(f1t * 100, 6, 3, False, True)
        FrmMain.txtf2t.Text = FF(f2t * 100, 6, 3, False, True)
        FrmMain.txtf3t.Text = FF(f3t * 100, 6, 3, False, True)
        FrmMain.txtf4t.Text = FF(f4t * 100, 6, 3, False, True)
        FrmMain.txtftIMPby.Text = FF(ftIMPby * 100, 6, 3, False, True)
        FrmMain.Refresh()
    End Sub

    ''' <summary>
    ''' Resets the surface's width box, then re-enables or presets it according to the chosen
    ''' method, and colours the matching schematic button.
    ''' </summary>
    Private Sub ChangeAppMethod(strComponent As String)
        Dim cbx As ComboBox
        Dim txt As TextBox
        Dim btn As Button = Nothing
        Dim strMethod As String
        Dim ColorCode As Integer

        cbx = DirectCast(GrpComponents.Controls.Item("cbx" & strComponent), ComboBox)
        txt = DirectCast(GrpComponents.Controls.Item("txt" & strComponent), TextBox)
        ' Only these four surfaces have a b-prefixed button in Panel1; for Wall, GarageDoor and
        ' Pervious, btn stays Nothing and only the text box is handled.
        Select Case strComponent
            Case "Walkway", "Interface", "Driveway", "Sidewalk"
                btn = DirectCast(Panel1.Controls("b" + strComponent), Button)
            Case Else
        End Select

        ' The box is cleared and locked first, so only the Perimeter/Buffer cases leave it
        ' editable and only Pinstream leaves a preset value.
        txt.Text = Nothing
        txt.Enabled = False
        strMethod = Nothing
        If cbx.SelectedIndex >= 0 Then strMethod = cbx.SelectedItem.ToString

        ColorCode = 0           ' 0 - untreated; 1 - standard (not encapsulated); 2 - encapsulated by preset
        Select Case strMethod
            Case Nothing, "Not treated"
                ColorCode = 0
            Case "C&C or spot", "Broadcast", "Area spray"
                ColorCode = 1
            ' The width is preset and the box stays disabled, so the user cannot change a
            ' pin-stream width.
            Case "Pinstream"
                txt.Text = "0.083"
                ColorCode = 2
            Case "Perimeter", "Broadcast with a buffer to impervious surface"
                txt.Enabled = True
                ColorCode = 2
            ' Any other item text only raises a message; the width box stays cleared and the
            ' button colour is unchanged.
            Case Else
                MsgBox("Unknown application method: " & strMethod)
        End Select

        If btn Is Nothing Then Exit Sub
        '----Colorcode---------
        Select Case ColorCode
            Case 0
                btn.BackColor = SystemColors.Control
            Case 1
                btn.BackColor = SystemColors.GradientActiveCaption
            Case 2
                btn.BackColor = SystemColors.HotTrack
            Case Else
                MsgBox("Unknown color code: " & ColorCode)
        End Select

    End Sub


    ''' <summary>
    ''' Pervious has no button, so only its width box is reset by ChangeAppMethod.
    ''' </summary>
    Private Sub CbxPervious_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPervious.SelectedIndexChanged
        ChangeAppMethod("Pervious")
    End Sub

    ''' <summary>
    ''' Moves and resizes the schematic buttons and shows or hides the Interface and GarageDoor
    ''' inputs by lot type; the numbers are pixel positions and sizes.
    ''' </summary>
    Private Sub ChangeGUI_byLotType()
        If strLotType = "Residential" Then
            bWalkway.Height = 167

            bInterface.Visible = True
            bSidewalk.Visible = True
            bSidewalk.Top = 284
            bDriveway.Width = 61
            bDriveway.Left = 94
            bDriveway.Top = 192
            bDriveway.TextAlign = ContentAlignment.MiddleCenter
            bDriveway.Text = "Driveway"

            Label11.Visible = True          ' strip between garage door and driveway
            cbxInterface.Visible = True
            txtInterface.Visible = True

            LblDriveway.Text = "Driveway"
            LblGarageDoor.Visible = True
            cbxGarageDoor.Visible = True
            txtGarageDoor.Visible = True
        Else        ' Commercial
            bWalkway.Height = 168

            bInterface.Visible = False
            bSidewalk.Top = 225
            bDriveway.Width = 226
            bDriveway.Left = 14
            bDriveway.Top = 265
            bDriveway.TextAlign = ContentAlignment.TopLeft
            bDriveway.Text = "Driveway and parking lot (up to 10% could be treated)"


            Label11.Visible = False
            cbxInterface.Visible = False
            txtInterface.Visible = False

            LblDriveway.Text = "Driveway and parking lot"
            LblGarageDoor.Visible = False
            cbxGarageDoor.Visible = False
            txtGarageDoor.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Setting -1 raises SelectedIndexChanged when a scenario was selected, and
    ''' ShowPredefinedScenario(-1) then clears every input.
    ''' </summary>
    Private Sub FrmAdvAppl_Ub_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeGUI_byLotType()
        cbxScenario.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Untyped parameters arrive as Object. Adds to f1t/f3t by method, then derives f2t, f4t and
    ''' ftIMPby from those totals.
    ''' </summary>
    Private Sub CalculateFt_Pervious(strSurface, strMethod, strWidth, strNote)

        Dim widthTreatmnent, IMPareaTreated As Single

        ' An empty width string equals Nothing in a VB string comparison, so a blank box gives
        ' width 0; non-numeric text makes CSng throw.
        If strWidth = Nothing Then
            widthTreatmnent = 0
        Else
            widthTreatmnent = CSng(strWidth)   'width of pervious surface treatment (ft)
        End If

        Select Case strMethod
            Case "C&C or spot"
                f1t += 0.05 * 0.05
                f3t += 0.006
            Case "Broadcast"
                f1t += 0.05         'This is an ESTIMATE of 5% of exterior-area ornamental is treated
                f3t += 0.12
            Case "Area spray"
                f1t += 0.025
                f3t += 0.06

            ' Extra area is the ring between (SL + 2w) and (SL + 6) squared. Residential, w = 7:
            ' (52.73² − 44.73²) = 779.68, and /5337 gives 0.1461, which is under the 0.17 cap.
            ' Because that is above 0.12, f3t gains 0.12 and f1t gains 0.0261.
            Case "Perimeter"
                If widthTreatmnent <= 3 Then Exit Select ' no extra treated area for widths up to 3 ft
                IMPareaTreated = ((SL + 2 * widthTreatmnent) ^ 2 - (SL + 6) ^ 2) / Aunit
                IMPareaTreated = Math.Min(IMPareaTreated, 0.17)
                If IMPareaTreated <= 0.12 Then
                    f3t += IMPareaTreated
                Else
                    f3t += 0.12
                    f1t += IMPareaTreated - 0.12
                End If
            Case "Lawn"
                f3t += 0.12         'Application for lawn = 0.12/unit area
            Case "Ornamental"
                f1t += 0.05
            Case Else
        End Select

        ' Crack-and-crevice and buffered rows stop here, so they add nothing to f2t, f4t or
        ' ftIMPby.
        If strMethod = "C&C or spot" Then Exit Sub      ' Assume f2t=0 and ftIMPby=0 for crack & crevice
        If strNote = "Buffer" Then Exit Sub ' assume f2t=0 and ftIMPby=0 for Buffer

        ' f1t and f3t hold only this row's additions here, since rows 1–6 never touch them and
        ' Pervious is row 7. For Broadcast with fover 0.0568: f2t += 0.05·0.0568·0.38 ≈ 0.00108
        ' and f4t += 0.12·0.0568·0.38 ≈ 0.00259; ftIMPby receives the 1 − ffy remainders. When
        ' fover is 0 nothing is added.
        IMPareaTreated = f1t * fover
        f2t += IMPareaTreated * ffy
        ftIMPby += IMPareaTreated * (1 - ffy)

        IMPareaTreated = f3t * fover
        f4t += IMPareaTreated * ffy
        ftIMPby += IMPareaTreated * (1 - ffy)

    End Sub
    ''' <summary>
    ''' Adds a commercial surface's treated area straight into f2t, f4t or ftIMPby. Interface and
    ''' GarageDoor add nothing, and methods not listed for a surface add nothing.
    ''' </summary>
    Private Sub CalculateFt_Commercial(strSurface, strMethod, strWidth, strNote)

        Dim widthTreatmnent, IMPareaTreated As Single

        If strWidth = Nothing Then
            widthTreatmnent = 0
        Else
            widthTreatmnent = CSng(strWidth)
        End If

        Select Case strSurface
            Case "Interface", "GarageDoor"     ' Not considered for commercial lots

            Case "Walkway"
                Select Case strMethod
                    Case "C&C or spot"
                        IMPareaTreated = 64.05 / Aunit
                        f4t += ffy * IMPareaTreated
                        ftIMPby += (1 - ffy) * IMPareaTreated
                    Case "Perimeter", "Pinstream"
                        ' The width is capped at 3. For w = 3: (109.75² − 103.75²)/119599 =
                        ' 1281/119599 ≈ 0.01071, so f4t gains about 0.00407 and ftIMPby about
                        ' 0.00664.
                        widthTreatmnent = Math.Min(widthTreatmnent, 3)
                        IMPareaTreated = ((SL + 2 * widthTreatmnent) ^ 2 - SL ^ 2) / Aunit
                        f4t += ffy * IMPareaTreated
                        ftIMPby += (1 - ffy) * IMPareaTreated
                    Case "Broadcast"
                        IMPareaTreated = 1 * (854 * 0.75) / Aunit
                        f4t += ffy * IMPareaTreated
                        ftIMPby += (1 - ffy) * IMPareaTreated

                End Select
            Case "Driveway"                                  ' Assume 100% Impervious area
                ' C&C and Broadcast add fixed fractions that do not depend on Aunit; Pinstream
                ' scales with the width.
                Select Case strMethod
                    Case "C&C or spot"
                        f2t += 0.05 * 0.09234
                        f4t += 0.05 * 0.00766
                    Case "Pinstream"
                        f4t += 306.45 * widthTreatmnent / Aunit
                    Case "Broadcast"
                        f2t += 0.09234
                        f4t += 0.00766

                End Select
            Case "Sidewalk"                          ' SIDEWALK is IMPERVIOUS
                ' Every sidewalk method adds only to ftIMPby.
                Select Case strMethod
                    Case "C&C or spot"
                        ftIMPby += 0.05 * (2011 / Aunit)
                    Case "Pinstream"
                        ftIMPby += 306.45 * widthTreatmnent / Aunit
                    Case "Broadcast"
                        ftIMPby += 0.5 * (2011 / Aunit)
                End Select
            Case "Wall"
                Select Case strMethod
                    Case "C&C or spot"
                        IMPareaTreated = 0.2 * SL * 3 / Aunit
                        ' NoFront drops the f4t share but still adds the ftIMPby share.
                        If Not strNote = "NoFront" Then
                            f4t += ffy * IMPareaTreated
                        End If
                        ftIMPby += (1 - ffy) * IMPareaTreated
                    Case "Perimeter"
                        IMPareaTreated = 4 * SL * widthTreatmnent / Aunit
                        If Not strNote = "NoFront" Then
                            f4t += ffy * IMPareaTreated
                        End If
                        ftIMPby += (1 - ffy) * IMPareaTreated
                End Select

            Case "Perivous"
            Case Else
                MsgBox("Unknown landscape component!")

        End Select


    End Sub
    ''' <summary>
    ''' The five totals are zeroed so that repeated runs from the dialog or LoadForm do not pile up.
    ''' The Pervious row is routed by name before the lot type is checked.
    ''' </summary>
    Private Sub CalculateFt_Main()

        Dim strSurface, strMethod, strWidth, strNote As String

        f1t = 0
        f2t = 0
        f3t = 0
        f4t = 0
        ftIMPby = 0

        For i = 1 To nSurfaces
            strSurface = AppInfo(i, 1)
            strMethod = AppInfo(i, 2)
            strWidth = AppInfo(i, 3)
            strNote = AppInfo(i, 4)
            If strSurface = "Pervious" Then
                CalculateFt_Pervious(strSurface, strMethod, strWidth, strNote)
            Else
                If strLotType = "Residential" Then
                    CalculateFt_Residential(strSurface, strMethod, strWidth, strNote)
                Else
                    CalculateFt_Commercial(strSurface, strMethod, strWidth, strNote)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds a residential surface's treated area into f2t, f4t and ftIMPby; the constants are used
    ''' only in the Walkway cases.
    ''' </summary>
    Private Sub CalculateFt_Residential(strSurface, strMethod, strWidth, strNote)
        Dim widthTreatmnent As Single
        Dim IMPareaTreated As Single
        Const ftLAWNsave = 60
        Const ftGARAGE = 89.19

        If strWidth = Nothing Then
            widthTreatmnent = 0
        Else
            widthTreatmnent = CSng(strWidth)
        End If

        Select Case strSurface
            Case "Walkway"
                Select Case strMethod
                    Case "C&C or spot"
                        ftIMPby += 0.05 * (306.57 / Aunit)
                        f2t += 0.05 * (ftLAWNsave / Aunit)
                        f4t += 0.05 * (ftGARAGE / Aunit)
                    Case "Perimeter", "Pinstream"
                        ' For SL 38.73 and w = 2: ftIMPby += 100.19·2/5337 ≈ 0.03755, f2t +=
                        ' 40/5337 ≈ 0.00749, and f4t += 27.73·2/5337 ≈ 0.01039. Widths above 3
                        ' count as 3.
                        widthTreatmnent = Math.Min(widthTreatmnent, 3)
                        ftIMPby += (3 * SL - 20 + 2 * widthTreatmnent) * widthTreatmnent / Aunit
                        f2t += 20 * widthTreatmnent / Aunit
                        f4t += (SL - 15 + 2 * widthTreatmnent) * widthTreatmnent / Aunit
                    Case "Broadcast"
                        ftIMPby += 0.5 * (306.57 / Aunit)
                        f2t += 0.5 * (ftLAWNsave / Aunit)
                        f4t += 0.5 * (ftGARAGE / Aunit)
                End Select
            Case "Interface"
                Select Case strMethod
                    Case "C&C or spot"
                        f2t += 2.25 / Aunit
                    Case "Perimeter", "Pinstream"
                        ' The first 3 ft count fully to f2t. Width beyond 3 ft adds up to 456 more
                        ' area, split 0.6 to f2t and 0.4 to f4t; for w = 5, f2t gets 45/5337 plus
                        ' 18/5337, and f4t gets 12/5337.
                        f2t += 15 * Math.Min(widthTreatmnent, 3) / Aunit

                        If widthTreatmnent > 3 Then
                            IMPareaTreated = Math.Min((widthTreatmnent - 3) * 15, 456) / Aunit
                            f2t += 0.6 * IMPareaTreated
                            f4t += 0.4 * IMPareaTreated
                        End If
                    Case "Broadcast"
                        f2t += 22.5 / Aunit
                End Select

            Case "Driveway"
                Select Case strMethod
                    Case "C&C or spot"
                        f2t += 0.05 * (273.6 / Aunit)
                        f4t += 0.05 * (182.4 / Aunit)
                    Case "Pinstream"
                        f4t += 60.8 * widthTreatmnent / Aunit
                    Case "Broadcast"
                        f2t += 0.5 * (273.6 / Aunit)
                        f4t += 0.5 * (182.4 / Aunit)
                End Select
            Case "Sidewalk"                                  ' SIDEWALK is IMPERVIOUS
                Select Case strMethod
                    Case "C&C or spot"
                        f4t += 0.05 * (266 / Aunit)
                    Case "Pinstream"
                        f4t += 45.25 * widthTreatmnent / Aunit
                    Case "Broadcast"
                        f4t += 0.5 * (266 / Aunit)
                End Select

            Case "Wall"
                Select Case strMethod
                    Case "C&C or spot"
                        ftIMPby += 14.4285 / Aunit
                        ' With NoFront only the ftIMPby part of the wall treatment is kept.
                        If Not strNote = "NoFront" Then
                            f2t += 6.5595 / Aunit
                        End If
                    Case "Perimeter"
                        ftIMPby += 96.19 * widthTreatmnent / Aunit
                        If Not strNote = "NoFront" Then
                            f2t += 43.73 * widthTreatmnent / Aunit
                        End If
                End Select
            Case "GarageDoor"
                ' A NoFront note removes every garage-door contribution.
                If strNote = "NoFront" Then Exit Sub
                Select Case strMethod
                    Case "C&C or spot"
                        f2t += 2.25 / Aunit
                    Case "Perimeter"
                        f2t += 15 * widthTreatmnent / Aunit      ' 15 ft along the garage door
                End Select
            ' Pervious rows never arrive here because CalculateFt_Main routes them to
            ' CalculateFt_Pervious; the empty case keeps them out of the message below.
            Case "Pervious"
            Case Else
                MsgBox("Unknown landscape component!")
        End Select


    End Sub

    Private Sub CbxScenario_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxScenario.SelectedIndexChanged
        Call ShowPredefinedScenario(cbxScenario.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Each combo assignment raises its handler, and ChangeAppMethod then clears that surface's
    ''' text box, so every width is set after its combo. Index values other than -1, 0, 1 or 2
    ''' change nothing.
    ''' </summary>
    Private Sub ShowPredefinedScenario(i As Integer)
        Dim strScenario As String

        Select Case i
            ' Clearing the combos also clears and disables the width boxes through
            ' ChangeAppMethod; the explicit text resets cover combos that were already at -1.
            Case -1
                cbxWalkway.SelectedIndex = -1
                txtWalkway.Text = Nothing
                cbxInterface.SelectedIndex = -1
                txtInterface.Text = Nothing
                cbxDriveway.SelectedIndex = -1
                txtDriveway.Text = Nothing
                cbxSidewalk.SelectedIndex = -1
                txtSidewalk.Text = Nothing
                cbxWall.SelectedIndex = -1
                txtWall.Text = Nothing
                cbxGarageDoor.SelectedIndex = -1
                txtGarageDoor.Text = Nothing
                cbxPervious.SelectedIndex = -1
                txtPervious.Text = Nothing
                ChkNoFrontWall.Checked = False
                ChkBuffer.Checked = False
                strScenario = "Select a scenario for description..."
                lblScenario.Text = strScenario
            Case 0
                strScenario = "Description: 2-ft up but NOT to vertical surfaces connected to driveway/walkway that drain into street, " & Chr(13)
                strScenario += "and restricted applications to all horizontal impervious surfaces."
                lblScenario.Text = strScenario
                cbxWalkway.SelectedItem = "C&C or spot"
                cbxInterface.SelectedItem = "C&C or spot"
                cbxDriveway.SelectedItem = "C&C or spot"
                cbxSidewalk.SelectedItem = "C&C or spot"
                cbxWall.SelectedItem = "Perimeter"
                ' The number is converted to the string "2" when assigned to Text.
                txtWall.Text = 2
                cbxGarageDoor.SelectedIndex = -1
                cbxPervious.SelectedItem = "Perimeter"
                txtPervious.Text = 7
                ChkNoFrontWall.Checked = True
                ChkBuffer.Checked = True
            Case 1
                strScenario = "Description: 2-ft up (pin stream to garage door), " & Chr(13)
                strScenario += "and restricted applications to all horizontal impervious surfaces."
                lblScenario.Text = strScenario
                cbxWalkway.SelectedItem = "C&C or spot"
                cbxInterface.SelectedItem = "C&C or spot"
                cbxDriveway.SelectedItem = "C&C or spot"
                cbxSidewalk.SelectedItem = "C&C or spot"
                cbxWall.SelectedItem = "Perimeter"
                txtWall.Text = 2
                cbxGarageDoor.SelectedItem = "Perimeter"
                ' Perimeter has just enabled this box, so the preset width is kept.
                txtGarageDoor.Text = 0.0833
                cbxPervious.SelectedItem = "Perimeter"
                txtPervious.Text = 7
                ChkNoFrontWall.Checked = False
                ChkBuffer.Checked = True
            Case 2
                strScenario = "Description: 6-in up and 6-in out, NO application to garage door " & Chr(13) & " and driveway."
                lblScenario.Text = strScenario
                cbxWalkway.SelectedItem = "Perimeter"
                txtWalkway.Text = 0.5
                cbxInterface.SelectedIndex = -1
                cbxDriveway.SelectedIndex = -1
                cbxSidewalk.SelectedIndex = -1
                cbxWall.SelectedItem = "Perimeter"
                txtWall.Text = 0.5
                cbxGarageDoor.SelectedIndex = -1
                cbxPervious.SelectedIndex = -1
                ChkNoFrontWall.Checked = False
                ChkBuffer.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' Public entry point; it must run before the form is used, because nSurfaces, AppInfo and the
    ''' lot constants are set only here.
    ''' </summary>
    Public Sub LoadForm(strAppMeth As String)
        ffy = 0.38

        If FrmMain.obnResidential.Checked Then
            strLotType = "Residential"
            SL = 38.73
            Aunit = 5337
        Else
            strLotType = "Commercial"
            SL = 103.75
            Aunit = 119599
        End If

        If FrmMain.ChkGranular.Checked Then
            fover = 0
        Else
            fover = 0.0568
        End If
        nSurfaces = 7
        ' ReDim discards earlier contents, so methods, widths and notes from a previous call never
        ' carry over; the names are then rewritten in column 1.
        ReDim AppInfo(nSurfaces, 4)

        AppInfo(1, 1) = "Walkway"
        AppInfo(2, 1) = "Interface"
        AppInfo(3, 1) = "Driveway"
        AppInfo(4, 1) = "Sidewalk"
        AppInfo(5, 1) = "Wall"
        AppInfo(6, 1) = "GarageDoor"
        AppInfo(7, 1) = "Pervious"

        ' In the customized case the calculation happens only when the user clicks Update in the
        ' modal dialog.
        If strAppMeth = "Customized application methods and mitigation options" Then
            Me.ShowDialog()
        Else
            Select Case strAppMeth
                Case "Broadcast application (lawns)"
                    AppInfo(7, 2) = "Lawn"
                Case "Application to paved areas"
                    AppInfo(1, 2) = "Broadcast"
                    AppInfo(2, 2) = "Broadcast"
                    AppInfo(3, 2) = "Broadcast"
                    AppInfo(4, 2) = "Broadcast"
                ' Ground-level rows (walkway, interface, pervious) take FrmMain's ground width,
                ' while wall and garage door take its wall width.
                Case "Perimeter treatment"

                    AppInfo(1, 2) = "Perimeter"
                    AppInfo(1, 3) = FrmMain.txtWGround.Text

                    AppInfo(2, 2) = "Perimeter"
                    AppInfo(2, 3) = FrmMain.txtWGround.Text

                    AppInfo(7, 2) = "Perimeter"
                    AppInfo(7, 3) = FrmMain.txtWGround.Text

                    AppInfo(5, 2) = "Perimeter"
                    AppInfo(5, 3) = FrmMain.txtWWall.Text

                    AppInfo(6, 2) = "Perimeter"
                    AppInfo(6, 3) = FrmMain.txtWWall.Text


                Case "Crack & crevice or spot treatment"
                    AppInfo(1, 2) = "C&C or spot"
                    AppInfo(2, 2) = "C&C or spot"
                    AppInfo(3, 2) = "C&C or spot"
                    AppInfo(4, 2) = "C&C or spot"
                    AppInfo(5, 2) = "C&C or spot"
                    AppInfo(6, 2) = "C&C or spot"
                    AppInfo(7, 2) = "C&C or spot"
                Case "Foliar spray (ornamentals and trees)"
                    AppInfo(7, 2) = "Ornamental"
                Case "Area spray (mosquito control)"
                    AppInfo(7, 2) = "Area spray"
                ' Selecting a scenario fills the hidden form's controls through
                ' ShowPredefinedScenario, and Build_AppInfo_fromGUI then reads them back into
                ' AppInfo.
                Case "(Bifenthrin) label changes and SW Regs"
                    cbxScenario.SelectedIndex = 0
                    Build_AppInfo_fromGUI()
                Case "(Other pyrethroids) 2013 label change and SW Regs"
                    cbxScenario.SelectedIndex = 1
                    Build_AppInfo_fromGUI()
                Case "(Fipronil) 2018 label change"
                    cbxScenario.SelectedIndex = 2
                    Build_AppInfo_fromGUI()
            End Select

            ' With an unmatched method string only the names are filled, so every total ends as
            ' zero.
            CalculateFt_Main()
            UpdateF()
        End If

    End Sub

End Class
