<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class agpara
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(agpara))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPLVKRT = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFEXTRC = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUPTKF = New System.Windows.Forms.TextBox()
        Me.txtPLDKRT = New System.Windows.Forms.TextBox()
        Me.txtIPSCND = New System.Windows.Forms.TextBox()
        Me.txtDEPI = New System.Windows.Forms.TextBox()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.txtTBAND = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.grpPRZMinputs = New System.Windows.Forms.GroupBox()
        Me.chkPRZMdefault = New System.Windows.Forms.CheckBox()
        Me.grpAppMethod = New System.Windows.Forms.GroupBox()
        Me.lblNoteCAM = New System.Windows.Forms.LinkLabel()
        Me.cbxCAM = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkRunoffRestriction = New System.Windows.Forms.CheckBox()
        Me.txtRunoffRestrictionDays = New System.Windows.Forms.TextBox()
        Me.chkUseInterval_YEAR = New System.Windows.Forms.CheckBox()
        Me.txtUseInterval_YEAR = New System.Windows.Forms.TextBox()
        Me.grpAdvancedOptions = New System.Windows.Forms.GroupBox()
        Me.grpPRZMinputs.SuspendLayout()
        Me.grpAppMethod.SuspendLayout()
        Me.grpAdvancedOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(221, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(251, 17)
        Me.Label8.TabIndex = 74
        Me.Label8.Text = "Decay rate on foliage (1/day) PLDKRT"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(171, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(301, 17)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Volatilization rate from foliage (1/day) PLVKRT"
        '
        'txtPLVKRT
        '
        Me.txtPLVKRT.Location = New System.Drawing.Point(504, 51)
        Me.txtPLVKRT.Name = "txtPLVKRT"
        Me.txtPLVKRT.Size = New System.Drawing.Size(100, 22)
        Me.txtPLVKRT.TabIndex = 1
        Me.txtPLVKRT.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(262, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Foliar extraction (1/cm) FEXTRC"
        '
        'txtFEXTRC
        '
        Me.txtFEXTRC.Location = New System.Drawing.Point(504, 18)
        Me.txtFEXTRC.Name = "txtFEXTRC"
        Me.txtFEXTRC.Size = New System.Drawing.Size(100, 22)
        Me.txtFEXTRC.TabIndex = 5
        Me.txtFEXTRC.Text = "0.5"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(160, 139)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(312, 34)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Post-harvest foliar pesticide disposition IPSCND " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(1=surface applied, 2= removed, 3=left alone)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(234, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(238, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Plant uptake factor (decimal) UPTKF"
        '
        'txtUPTKF
        '
        Me.txtUPTKF.Location = New System.Drawing.Point(504, 113)
        Me.txtUPTKF.Name = "txtUPTKF"
        Me.txtUPTKF.Size = New System.Drawing.Size(100, 22)
        Me.txtUPTKF.TabIndex = 7
        Me.txtUPTKF.Text = "0"
        '
        'txtPLDKRT
        '
        Me.txtPLDKRT.Location = New System.Drawing.Point(504, 80)
        Me.txtPLDKRT.Name = "txtPLDKRT"
        Me.txtPLDKRT.Size = New System.Drawing.Size(100, 22)
        Me.txtPLDKRT.TabIndex = 75
        Me.txtPLDKRT.Text = "0"
        '
        'txtIPSCND
        '
        Me.txtIPSCND.Location = New System.Drawing.Point(504, 145)
        Me.txtIPSCND.Name = "txtIPSCND"
        Me.txtIPSCND.Size = New System.Drawing.Size(100, 22)
        Me.txtIPSCND.TabIndex = 11
        Me.txtIPSCND.Text = "1"
        '
        'txtDEPI
        '
        Me.txtDEPI.Location = New System.Drawing.Point(357, 82)
        Me.txtDEPI.Name = "txtDEPI"
        Me.txtDEPI.Size = New System.Drawing.Size(100, 22)
        Me.txtDEPI.TabIndex = 9
        Me.txtDEPI.Text = "4"
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(605, 514)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(75, 23)
        Me.btnSubmit.TabIndex = 72
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'txtTBAND
        '
        Me.txtTBAND.Location = New System.Drawing.Point(356, 110)
        Me.txtTBAND.Name = "txtTBAND"
        Me.txtTBAND.Size = New System.Drawing.Size(100, 22)
        Me.txtTBAND.TabIndex = 11
        Me.txtTBAND.Text = "0.5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 115)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(333, 17)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "(CAM=7 only) fraction incorporated into the top 2cm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(17, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(198, 17)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Incorporation depth (cm) DEPI"
        '
        'grpPRZMinputs
        '
        Me.grpPRZMinputs.Controls.Add(Me.txtIPSCND)
        Me.grpPRZMinputs.Controls.Add(Me.Label3)
        Me.grpPRZMinputs.Controls.Add(Me.txtFEXTRC)
        Me.grpPRZMinputs.Controls.Add(Me.txtPLDKRT)
        Me.grpPRZMinputs.Controls.Add(Me.Label7)
        Me.grpPRZMinputs.Controls.Add(Me.txtPLVKRT)
        Me.grpPRZMinputs.Controls.Add(Me.Label2)
        Me.grpPRZMinputs.Controls.Add(Me.Label4)
        Me.grpPRZMinputs.Controls.Add(Me.Label8)
        Me.grpPRZMinputs.Controls.Add(Me.txtUPTKF)
        Me.grpPRZMinputs.Enabled = False
        Me.grpPRZMinputs.Location = New System.Drawing.Point(12, 198)
        Me.grpPRZMinputs.Name = "grpPRZMinputs"
        Me.grpPRZMinputs.Size = New System.Drawing.Size(668, 179)
        Me.grpPRZMinputs.TabIndex = 75
        Me.grpPRZMinputs.TabStop = False
        Me.grpPRZMinputs.Text = "Other model inputs (use USEPA default values unless field data are available)"
        '
        'chkPRZMdefault
        '
        Me.chkPRZMdefault.AutoSize = True
        Me.chkPRZMdefault.Checked = True
        Me.chkPRZMdefault.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPRZMdefault.Location = New System.Drawing.Point(12, 171)
        Me.chkPRZMdefault.Name = "chkPRZMdefault"
        Me.chkPRZMdefault.Size = New System.Drawing.Size(303, 21)
        Me.chkPRZMdefault.TabIndex = 76
        Me.chkPRZMdefault.Text = "use default values as suggested by USEPA"
        Me.chkPRZMdefault.UseVisualStyleBackColor = True
        '
        'grpAppMethod
        '
        Me.grpAppMethod.Controls.Add(Me.lblNoteCAM)
        Me.grpAppMethod.Controls.Add(Me.txtTBAND)
        Me.grpAppMethod.Controls.Add(Me.cbxCAM)
        Me.grpAppMethod.Controls.Add(Me.Label6)
        Me.grpAppMethod.Controls.Add(Me.Label9)
        Me.grpAppMethod.Controls.Add(Me.txtDEPI)
        Me.grpAppMethod.Controls.Add(Me.Label1)
        Me.grpAppMethod.Location = New System.Drawing.Point(12, 11)
        Me.grpAppMethod.Name = "grpAppMethod"
        Me.grpAppMethod.Size = New System.Drawing.Size(668, 141)
        Me.grpAppMethod.TabIndex = 77
        Me.grpAppMethod.TabStop = False
        Me.grpAppMethod.Text = "Detailed application method"
        '
        'lblNoteCAM
        '
        Me.lblNoteCAM.AutoSize = True
        Me.lblNoteCAM.Location = New System.Drawing.Point(250, 23)
        Me.lblNoteCAM.Name = "lblNoteCAM"
        Me.lblNoteCAM.Size = New System.Drawing.Size(53, 17)
        Me.lblNoteCAM.TabIndex = 75
        Me.lblNoteCAM.TabStop = True
        Me.lblNoteCAM.Text = "(notes)"
        '
        'cbxCAM
        '
        Me.cbxCAM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCAM.FormattingEnabled = True
        Me.cbxCAM.Items.AddRange(New Object() {"<see CAM description below...>", "(CAM=1) below crop, linearly decreasing incorporation to soil depth 0~4cm", "(CAM=2) above crop (linear interception), linearly decreasing incorporation to 0" & _
                        "~4cm", "(CAM=3) above crop (exponential interception), linear decreasing incorpor" & _
                        "ation to 0~4cm", "(CAM=4) below crop, uniform incorporation to soil depth 0~DEPI", "(CAM=5) below crop, linearly increasing incorporation to soil depth 0~DEPI", "(CAM=6) below crop, linearly decreasing incorporation to soil depth 0~DEPI", "(CAM=7) T-Band: below crop, user-defined fraction in the top 2cm, and the depth D" & _
                        "EPI", "(CAM=8) below crop, application at a specific soil depth DEPI (e.g., seed trea" & _
                        "tment)", "(CAM=9) similar to CAM=2, but incorporation to soil depth 0~DEPI"})
        Me.cbxCAM.Location = New System.Drawing.Point(69, 43)
        Me.cbxCAM.Name = "cbxCAM"
        Me.cbxCAM.Size = New System.Drawing.Size(565, 24)
        Me.cbxCAM.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Chemical Application Method (CAM)"
        '
        'chkRunoffRestriction
        '
        Me.chkRunoffRestriction.AutoSize = True
        Me.chkRunoffRestriction.Location = New System.Drawing.Point(6, 29)
        Me.chkRunoffRestriction.Name = "chkRunoffRestriction"
        Me.chkRunoffRestriction.Size = New System.Drawing.Size(552, 55)
        Me.chkRunoffRestriction.TabIndex = 78
        Me.chkRunoffRestriction.Text = resources.GetString("chkRunoffRestriction.Text")
        Me.chkRunoffRestriction.UseVisualStyleBackColor = True
        '
        'txtRunoffRestrictionDays
        '
        Me.txtRunoffRestrictionDays.Enabled = False
        Me.txtRunoffRestrictionDays.Location = New System.Drawing.Point(354, 45)
        Me.txtRunoffRestrictionDays.Name = "txtRunoffRestrictionDays"
        Me.txtRunoffRestrictionDays.Size = New System.Drawing.Size(100, 22)
        Me.txtRunoffRestrictionDays.TabIndex = 79
        Me.txtRunoffRestrictionDays.Text = "0"
        '
        'chkUseInterval_YEAR
        '
        Me.chkUseInterval_YEAR.AutoSize = True
        Me.chkUseInterval_YEAR.Location = New System.Drawing.Point(6, 99)
        Me.chkUseInterval_YEAR.Name = "chkUseInterval_YEAR"
        Me.chkUseInterval_YEAR.Size = New System.Drawing.Size(224, 21)
        Me.chkUseInterval_YEAR.TabIndex = 80
        Me.chkUseInterval_YEAR.Text = "Applications every N years, N="
        Me.chkUseInterval_YEAR.UseVisualStyleBackColor = True
        '
        'txtUseInterval_YEAR
        '
        Me.txtUseInterval_YEAR.Enabled = False
        Me.txtUseInterval_YEAR.Location = New System.Drawing.Point(234, 97)
        Me.txtUseInterval_YEAR.Name = "txtUseInterval_YEAR"
        Me.txtUseInterval_YEAR.Size = New System.Drawing.Size(100, 22)
        Me.txtUseInterval_YEAR.TabIndex = 81
        Me.txtUseInterval_YEAR.Text = "1"
        '
        'grpAdvancedOptions
        '
        Me.grpAdvancedOptions.Controls.Add(Me.txtRunoffRestrictionDays)
        Me.grpAdvancedOptions.Controls.Add(Me.txtUseInterval_YEAR)
        Me.grpAdvancedOptions.Controls.Add(Me.chkRunoffRestriction)
        Me.grpAdvancedOptions.Controls.Add(Me.chkUseInterval_YEAR)
        Me.grpAdvancedOptions.Location = New System.Drawing.Point(12, 383)
        Me.grpAdvancedOptions.Name = "grpAdvancedOptions"
        Me.grpAdvancedOptions.Size = New System.Drawing.Size(668, 128)
        Me.grpAdvancedOptions.TabIndex = 82
        Me.grpAdvancedOptions.TabStop = False
        Me.grpAdvancedOptions.Text = "Advanced options"
        '
        'agpara
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(690, 542)
        Me.Controls.Add(Me.grpAdvancedOptions)
        Me.Controls.Add(Me.grpAppMethod)
        Me.Controls.Add(Me.chkPRZMdefault)
        Me.Controls.Add(Me.grpPRZMinputs)
        Me.Controls.Add(Me.btnSubmit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "agpara"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Additional data for agricultural uses"
        Me.grpPRZMinputs.ResumeLayout(False)
        Me.grpPRZMinputs.PerformLayout()
        Me.grpAppMethod.ResumeLayout(False)
        Me.grpAppMethod.PerformLayout()
        Me.grpAdvancedOptions.ResumeLayout(False)
        Me.grpAdvancedOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFEXTRC As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPLVKRT As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents txtUPTKF As System.Windows.Forms.TextBox
    Friend WithEvents txtDEPI As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtIPSCND As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPLDKRT As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTBAND As System.Windows.Forms.TextBox
    Friend WithEvents grpPRZMinputs As System.Windows.Forms.GroupBox
    Friend WithEvents chkPRZMdefault As System.Windows.Forms.CheckBox
    Friend WithEvents grpAppMethod As System.Windows.Forms.GroupBox
    Friend WithEvents cbxCAM As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblNoteCAM As System.Windows.Forms.LinkLabel
    Friend WithEvents chkRunoffRestriction As System.Windows.Forms.CheckBox
    Friend WithEvents txtRunoffRestrictionDays As System.Windows.Forms.TextBox
    Friend WithEvents chkUseInterval_YEAR As System.Windows.Forms.CheckBox
    Friend WithEvents txtUseInterval_YEAR As System.Windows.Forms.TextBox
    Friend WithEvents grpAdvancedOptions As System.Windows.Forms.GroupBox
End Class
