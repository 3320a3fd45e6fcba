<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUrbanModule
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.obnCommericalIndustrial = New System.Windows.Forms.RadioButton()
        Me.grpPerimeter = New System.Windows.Forms.GroupBox()
        Me.chkAdvOptions = New System.Windows.Forms.CheckBox()
        Me.txtWGround = New System.Windows.Forms.TextBox()
        Me.txtWWall = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.obnResidential = New System.Windows.Forms.RadioButton()
        Me.chkGranular = New System.Windows.Forms.CheckBox()
        Me.chkAppExtent = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbxApplicationMethod = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtf3t_adj = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtftIMPby_adj = New System.Windows.Forms.TextBox()
        Me.txtf1t_adj = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtf2t_adj = New System.Windows.Forms.TextBox()
        Me.Lable15 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtf4t_adj = New System.Windows.Forms.TextBox()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.chkKdIMP = New System.Windows.Forms.CheckBox()
        Me.txtKdIMP = New System.Windows.Forms.TextBox()
        Me.lblNoteAdvOptions = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.grpPerimeter.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.obnCommericalIndustrial)
        Me.GroupBox2.Controls.Add(Me.grpPerimeter)
        Me.GroupBox2.Controls.Add(Me.obnResidential)
        Me.GroupBox2.Controls.Add(Me.chkGranular)
        Me.GroupBox2.Controls.Add(Me.chkAppExtent)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.btnUpdate)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cbxApplicationMethod)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 20)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox2.Size = New System.Drawing.Size(668, 241)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Label information for urban uses"
        '
        'obnCommericalIndustrial
        '
        Me.obnCommericalIndustrial.AutoSize = True
        Me.obnCommericalIndustrial.Location = New System.Drawing.Point(375, 29)
        Me.obnCommericalIndustrial.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.obnCommericalIndustrial.Name = "obnCommericalIndustrial"
        Me.obnCommericalIndustrial.Size = New System.Drawing.Size(163, 21)
        Me.obnCommericalIndustrial.TabIndex = 1
        Me.obnCommericalIndustrial.Text = "Commercial/industrial"
        Me.obnCommericalIndustrial.UseVisualStyleBackColor = True
        '
        'grpPerimeter
        '
        Me.grpPerimeter.Controls.Add(Me.chkAdvOptions)
        Me.grpPerimeter.Controls.Add(Me.txtWGround)
        Me.grpPerimeter.Controls.Add(Me.txtWWall)
        Me.grpPerimeter.Controls.Add(Me.Label10)
        Me.grpPerimeter.Enabled = False
        Me.grpPerimeter.Location = New System.Drawing.Point(190, 94)
        Me.grpPerimeter.Name = "grpPerimeter"
        Me.grpPerimeter.Size = New System.Drawing.Size(468, 85)
        Me.grpPerimeter.TabIndex = 76
        Me.grpPerimeter.TabStop = False
        Me.grpPerimeter.Text = "For perimeter application only"
        '
        'chkAdvOptions
        '
        Me.chkAdvOptions.AutoSize = True
        Me.chkAdvOptions.Location = New System.Drawing.Point(14, 58)
        Me.chkAdvOptions.Name = "chkAdvOptions"
        Me.chkAdvOptions.Size = New System.Drawing.Size(331, 21)
        Me.chkAdvOptions.TabIndex = 67
        Me.chkAdvOptions.Text = "Show advanced options for impervious surfaces"
        Me.chkAdvOptions.UseVisualStyleBackColor = True
        '
        'txtWGround
        '
        Me.txtWGround.Location = New System.Drawing.Point(248, 31)
        Me.txtWGround.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtWGround.Name = "txtWGround"
        Me.txtWGround.Size = New System.Drawing.Size(59, 22)
        Me.txtWGround.TabIndex = 65
        Me.txtWGround.Text = "0"
        '
        'txtWWall
        '
        Me.txtWWall.Location = New System.Drawing.Point(399, 31)
        Me.txtWWall.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtWWall.Name = "txtWWall"
        Me.txtWWall.Size = New System.Drawing.Size(59, 22)
        Me.txtWWall.TabIndex = 66
        Me.txtWWall.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(11, 31)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(382, 17)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Width of application (ft), on ground=                        on wall="
        '
        'obnResidential
        '
        Me.obnResidential.AutoSize = True
        Me.obnResidential.Checked = True
        Me.obnResidential.Location = New System.Drawing.Point(190, 29)
        Me.obnResidential.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.obnResidential.Name = "obnResidential"
        Me.obnResidential.Size = New System.Drawing.Size(99, 21)
        Me.obnResidential.TabIndex = 0
        Me.obnResidential.TabStop = True
        Me.obnResidential.Text = "Residential"
        Me.obnResidential.UseVisualStyleBackColor = True
        '
        'chkGranular
        '
        Me.chkGranular.AutoSize = True
        Me.chkGranular.Location = New System.Drawing.Point(19, 188)
        Me.chkGranular.Name = "chkGranular"
        Me.chkGranular.Size = New System.Drawing.Size(158, 21)
        Me.chkGranular.TabIndex = 74
        Me.chkGranular.Text = "Granular application"
        Me.chkGranular.UseVisualStyleBackColor = True
        '
        'chkAppExtent
        '
        Me.chkAppExtent.AutoSize = True
        Me.chkAppExtent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppExtent.Location = New System.Drawing.Point(19, 215)
        Me.chkAppExtent.Name = "chkAppExtent"
        Me.chkAppExtent.Size = New System.Drawing.Size(435, 21)
        Me.chkAppExtent.TabIndex = 73
        Me.chkAppExtent.Text = "Adjustment on application extent, for residential insecticides only"
        Me.chkAppExtent.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(16, 31)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(131, 17)
        Me.Label32.TabIndex = 67
        Me.Label32.Text = "Landscape settings"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(586, 213)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(72, 23)
        Me.btnUpdate.TabIndex = 66
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Application method"
        '
        'cbxApplicationMethod
        '
        Me.cbxApplicationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxApplicationMethod.FormattingEnabled = True
        Me.cbxApplicationMethod.Items.AddRange(New Object() {"Broadcast application (lawn)", "Application on paved areas (driveway and walkway)", "Perimeter treatment (including wall treatment)", "Crack & crevice treatment"})
        Me.cbxApplicationMethod.Location = New System.Drawing.Point(190, 59)
        Me.cbxApplicationMethod.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbxApplicationMethod.Name = "cbxApplicationMethod"
        Me.cbxApplicationMethod.Size = New System.Drawing.Size(348, 24)
        Me.cbxApplicationMethod.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.txtf3t_adj)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.txtftIMPby_adj)
        Me.GroupBox3.Controls.Add(Me.txtf1t_adj)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtf2t_adj)
        Me.GroupBox3.Controls.Add(Me.Lable15)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.txtf4t_adj)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 265)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox3.Size = New System.Drawing.Size(669, 240)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Treated area fractions"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(23, 207)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(410, 17)
        Me.Label33.TabIndex = 89
        Me.Label33.Text = "Other impervious surfaces (drain to adjacent pervious surfaces)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(621, 205)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 17)
        Me.Label8.TabIndex = 87
        Me.Label8.Text = "%"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(111, 166)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(161, 17)
        Me.Label25.TabIndex = 88
        Me.Label25.Text = "- with dry-weather runoff"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(111, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(181, 17)
        Me.Label15.TabIndex = 84
        Me.Label15.Text = "- without dry-weather runoff"
        '
        'txtf3t_adj
        '
        Me.txtf3t_adj.Location = New System.Drawing.Point(563, 76)
        Me.txtf3t_adj.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtf3t_adj.Name = "txtf3t_adj"
        Me.txtf3t_adj.Size = New System.Drawing.Size(59, 22)
        Me.txtf3t_adj.TabIndex = 72
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(111, 135)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(181, 17)
        Me.Label26.TabIndex = 87
        Me.Label26.Text = "- without dry-weather runoff"
        '
        'txtftIMPby_adj
        '
        Me.txtftIMPby_adj.Location = New System.Drawing.Point(562, 202)
        Me.txtftIMPby_adj.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtftIMPby_adj.Name = "txtftIMPby_adj"
        Me.txtftIMPby_adj.Size = New System.Drawing.Size(59, 22)
        Me.txtftIMPby_adj.TabIndex = 91
        '
        'txtf1t_adj
        '
        Me.txtf1t_adj.Location = New System.Drawing.Point(563, 47)
        Me.txtf1t_adj.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtf1t_adj.Name = "txtf1t_adj"
        Me.txtf1t_adj.Size = New System.Drawing.Size(59, 22)
        Me.txtf1t_adj.TabIndex = 69
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(23, 112)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(397, 17)
        Me.Label24.TabIndex = 86
        Me.Label24.Text = "Impervious surfaces that could result in runoff to storm drains:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(621, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(20, 17)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "%"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(111, 79)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(161, 17)
        Me.Label23.TabIndex = 85
        Me.Label23.Text = "- with dry-weather runoff"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 17)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = "Pervious surfaces:"
        '
        'txtf2t_adj
        '
        Me.txtf2t_adj.Location = New System.Drawing.Point(562, 132)
        Me.txtf2t_adj.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtf2t_adj.Name = "txtf2t_adj"
        Me.txtf2t_adj.Size = New System.Drawing.Size(59, 22)
        Me.txtf2t_adj.TabIndex = 74
        '
        'Lable15
        '
        Me.Lable15.AutoSize = True
        Me.Lable15.Location = New System.Drawing.Point(621, 166)
        Me.Lable15.Name = "Lable15"
        Me.Lable15.Size = New System.Drawing.Size(20, 17)
        Me.Lable15.TabIndex = 4
        Me.Lable15.Text = "%"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(621, 77)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(20, 17)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "%"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(621, 135)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(20, 17)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "%"
        '
        'txtf4t_adj
        '
        Me.txtf4t_adj.Location = New System.Drawing.Point(562, 161)
        Me.txtf4t_adj.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtf4t_adj.Name = "txtf4t_adj"
        Me.txtf4t_adj.Size = New System.Drawing.Size(59, 22)
        Me.txtf4t_adj.TabIndex = 77
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(598, 561)
        Me.btnSubmit.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(72, 23)
        Me.btnSubmit.TabIndex = 67
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'chkKdIMP
        '
        Me.chkKdIMP.AutoSize = True
        Me.chkKdIMP.Location = New System.Drawing.Point(24, 536)
        Me.chkKdIMP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkKdIMP.Name = "chkKdIMP"
        Me.chkKdIMP.Size = New System.Drawing.Size(485, 38)
        Me.chkKdIMP.TabIndex = 78
        Me.chkKdIMP.Text = "Effective partitioning coefficient on impervious surfaces (Kd_IMP, L/kg) =" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(uncheck to u" & _
    "se the default value of Kd_IMP=0)"
        Me.chkKdIMP.UseVisualStyleBackColor = True
        Me.chkKdIMP.Visible = False
        '
        'txtKdIMP
        '
        Me.txtKdIMP.Enabled = False
        Me.txtKdIMP.Location = New System.Drawing.Point(524, 544)
        Me.txtKdIMP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtKdIMP.Name = "txtKdIMP"
        Me.txtKdIMP.Size = New System.Drawing.Size(59, 22)
        Me.txtKdIMP.TabIndex = 82
        Me.txtKdIMP.Text = "0"
        Me.txtKdIMP.Visible = False
        '
        'lblNoteAdvOptions
        '
        Me.lblNoteAdvOptions.AutoSize = True
        Me.lblNoteAdvOptions.Location = New System.Drawing.Point(21, 507)
        Me.lblNoteAdvOptions.Name = "lblNoteAdvOptions"
        Me.lblNoteAdvOptions.Size = New System.Drawing.Size(653, 34)
        Me.lblNoteAdvOptions.TabIndex = 83
        Me.lblNoteAdvOptions.Text = "Note: Manual editing on area fractions is disabled if you used [advanced options]" & _
    " for treated surfaces. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "          To enable editing, uncheck [advanced options]" & _
    " and [update] the fractions again."
        Me.lblNoteAdvOptions.Visible = False
        '
        'frmUrbanModule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 617)
        Me.Controls.Add(Me.lblNoteAdvOptions)
        Me.Controls.Add(Me.txtKdIMP)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.chkKdIMP)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "frmUrbanModule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Additional data for urban outdoor uses"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpPerimeter.ResumeLayout(False)
        Me.grpPerimeter.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbxApplicationMethod As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWGround As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtf4t_adj As System.Windows.Forms.TextBox
    Friend WithEvents txtf2t_adj As System.Windows.Forms.TextBox
    Friend WithEvents txtf3t_adj As System.Windows.Forms.TextBox
    Friend WithEvents txtf1t_adj As System.Windows.Forms.TextBox
    Friend WithEvents Lable15 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents txtWWall As System.Windows.Forms.TextBox
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents obnCommericalIndustrial As System.Windows.Forms.RadioButton
    Friend WithEvents obnResidential As System.Windows.Forms.RadioButton
    Friend WithEvents chkKdIMP As System.Windows.Forms.CheckBox
    Friend WithEvents txtKdIMP As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtftIMPby_adj As System.Windows.Forms.TextBox
    Friend WithEvents chkAppExtent As System.Windows.Forms.CheckBox
    Friend WithEvents chkGranular As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents grpPerimeter As System.Windows.Forms.GroupBox
    Friend WithEvents chkAdvOptions As System.Windows.Forms.CheckBox
    Friend WithEvents lblNoteAdvOptions As System.Windows.Forms.Label
End Class
