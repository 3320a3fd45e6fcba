<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSeedRateCalc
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CbxCrop = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtSeedRate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtSeedDepth = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtAppRate = New System.Windows.Forms.TextBox()
        Me.CbxRateUnit = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TxtLbAIperGal = New System.Windows.Forms.TextBox()
        Me.txtModelRate = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BtnApply = New System.Windows.Forms.Button()
        Me.BtnCalculate = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtSeedDepth)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TxtSeedRate)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.CbxCrop)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(442, 133)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Crop data"
        '
        'CbxCrop
        '
        Me.CbxCrop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxCrop.FormattingEnabled = True
        Me.CbxCrop.Items.AddRange(New Object() {"<User defined by rate and depth>", "Corn", "Cotton", "Potato", "Rice (water-seeded)", "Rice (dry-seeded)", "Sorghum", "Soybean", "Sugar beets", "Wheat"})
        Me.CbxCrop.Location = New System.Drawing.Point(130, 25)
        Me.CbxCrop.Name = "CbxCrop"
        Me.CbxCrop.Size = New System.Drawing.Size(289, 24)
        Me.CbxCrop.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select a crop"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Seeding rate (lb[seed]/ac)"
        '
        'TxtSeedRate
        '
        Me.TxtSeedRate.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSeedRate.Location = New System.Drawing.Point(343, 67)
        Me.TxtSeedRate.Name = "TxtSeedRate"
        Me.TxtSeedRate.Size = New System.Drawing.Size(76, 22)
        Me.TxtSeedRate.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Seeding depth (cm)"
        '
        'TxtSeedDepth
        '
        Me.TxtSeedDepth.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSeedDepth.Location = New System.Drawing.Point(343, 99)
        Me.TxtSeedDepth.Name = "TxtSeedDepth"
        Me.TxtSeedDepth.Size = New System.Drawing.Size(76, 22)
        Me.TxtSeedDepth.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtLbAIperGal)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.CbxRateUnit)
        Me.GroupBox2.Controls.Add(Me.TxtAppRate)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 151)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(442, 112)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pesticide data"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Application rate"
        '
        'TxtAppRate
        '
        Me.TxtAppRate.Location = New System.Drawing.Point(343, 35)
        Me.TxtAppRate.Name = "TxtAppRate"
        Me.TxtAppRate.Size = New System.Drawing.Size(76, 22)
        Me.TxtAppRate.TabIndex = 4
        '
        'CbxRateUnit
        '
        Me.CbxRateUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxRateUnit.FormattingEnabled = True
        Me.CbxRateUnit.Items.AddRange(New Object() {"lb [AI]/100 lb[seed]", "fl oz [product]/100 lb[seed]", "g [AI]/100 kg[seed]"})
        Me.CbxRateUnit.Location = New System.Drawing.Point(130, 35)
        Me.CbxRateUnit.Name = "CbxRateUnit"
        Me.CbxRateUnit.Size = New System.Drawing.Size(207, 24)
        Me.CbxRateUnit.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(253, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "AI concentration (lb[AI]/gallon[product])"
        '
        'TxtLbAIperGal
        '
        Me.TxtLbAIperGal.Enabled = False
        Me.TxtLbAIperGal.Location = New System.Drawing.Point(343, 73)
        Me.TxtLbAIperGal.Name = "TxtLbAIperGal"
        Me.TxtLbAIperGal.Size = New System.Drawing.Size(76, 22)
        Me.TxtLbAIperGal.TabIndex = 5
        '
        'txtModelRate
        '
        Me.txtModelRate.Enabled = False
        Me.txtModelRate.Location = New System.Drawing.Point(355, 285)
        Me.txtModelRate.Name = "txtModelRate"
        Me.txtModelRate.Size = New System.Drawing.Size(76, 22)
        Me.txtModelRate.TabIndex = 8
        Me.txtModelRate.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 285)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(269, 17)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Application rate for model use (kg[AI]/ha):"
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(356, 322)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(75, 28)
        Me.BtnApply.TabIndex = 10
        Me.BtnApply.Text = "Apply"
        Me.BtnApply.UseVisualStyleBackColor = True
        '
        'BtnCalculate
        '
        Me.BtnCalculate.Location = New System.Drawing.Point(275, 322)
        Me.BtnCalculate.Name = "BtnCalculate"
        Me.BtnCalculate.Size = New System.Drawing.Size(75, 28)
        Me.BtnCalculate.TabIndex = 9
        Me.BtnCalculate.Text = "Calculate"
        Me.BtnCalculate.UseVisualStyleBackColor = True
        '
        'FrmSeedRateCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(466, 362)
        Me.Controls.Add(Me.BtnApply)
        Me.Controls.Add(Me.BtnCalculate)
        Me.Controls.Add(Me.txtModelRate)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmSeedRateCalc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Parameters for seed treatment"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtSeedRate As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CbxCrop As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSeedDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CbxRateUnit As System.Windows.Forms.ComboBox
    Friend WithEvents TxtAppRate As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtLbAIperGal As System.Windows.Forms.TextBox
    Friend WithEvents txtModelRate As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents BtnCalculate As System.Windows.Forms.Button
End Class
