<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegEva_ratecal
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAIFraction = New System.Windows.Forms.TextBox()
        Me.txtLabelMass = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtModelRate = New System.Windows.Forms.TextBox()
        Me.btnCalculate = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.cbxUnitArea = New System.Windows.Forms.ComboBox()
        Me.grpMixing = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDilutionWater = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDilutionProduct = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLbAIperGal = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbxUnitMass = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLabelArea = New System.Windows.Forms.TextBox()
        Me.chkDilution = New System.Windows.Forms.CheckBox()
        Me.grpMixing.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Fraction of AI in the product (%):"
        '
        'txtAIFraction
        '
        Me.txtAIFraction.Location = New System.Drawing.Point(364, 6)
        Me.txtAIFraction.Name = "txtAIFraction"
        Me.txtAIFraction.Size = New System.Drawing.Size(74, 22)
        Me.txtAIFraction.TabIndex = 1
        '
        'txtLabelMass
        '
        Me.txtLabelMass.Location = New System.Drawing.Point(98, 224)
        Me.txtLabelMass.Name = "txtLabelMass"
        Me.txtLabelMass.Size = New System.Drawing.Size(74, 22)
        Me.txtLabelMass.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 288)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(269, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Application rate for model use (kg[AI]/ha):"
        '
        'txtModelRate
        '
        Me.txtModelRate.Enabled = False
        Me.txtModelRate.Location = New System.Drawing.Point(364, 288)
        Me.txtModelRate.Name = "txtModelRate"
        Me.txtModelRate.Size = New System.Drawing.Size(76, 22)
        Me.txtModelRate.TabIndex = 6
        Me.txtModelRate.Text = "0"
        '
        'btnCalculate
        '
        Me.btnCalculate.Location = New System.Drawing.Point(298, 327)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(75, 28)
        Me.btnCalculate.TabIndex = 7
        Me.btnCalculate.Text = "Calculate"
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(379, 327)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 28)
        Me.btnApply.TabIndex = 8
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'cbxUnitArea
        '
        Me.cbxUnitArea.FormattingEnabled = True
        Me.cbxUnitArea.Items.AddRange(New Object() {"acre", "ft2"})
        Me.cbxUnitArea.Location = New System.Drawing.Point(366, 224)
        Me.cbxUnitArea.Name = "cbxUnitArea"
        Me.cbxUnitArea.Size = New System.Drawing.Size(74, 24)
        Me.cbxUnitArea.TabIndex = 9
        '
        'grpMixing
        '
        Me.grpMixing.Controls.Add(Me.Label2)
        Me.grpMixing.Controls.Add(Me.txtDilutionWater)
        Me.grpMixing.Controls.Add(Me.Label6)
        Me.grpMixing.Controls.Add(Me.txtDilutionProduct)
        Me.grpMixing.Enabled = False
        Me.grpMixing.Location = New System.Drawing.Point(15, 91)
        Me.grpMixing.Name = "grpMixing"
        Me.grpMixing.Size = New System.Drawing.Size(447, 78)
        Me.grpMixing.TabIndex = 13
        Me.grpMixing.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 17)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Product quantity (oz):"
        '
        'txtDilutionWater
        '
        Me.txtDilutionWater.Location = New System.Drawing.Point(351, 43)
        Me.txtDilutionWater.Name = "txtDilutionWater"
        Me.txtDilutionWater.Size = New System.Drawing.Size(74, 22)
        Me.txtDilutionWater.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 17)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Water volume (gal):"
        '
        'txtDilutionProduct
        '
        Me.txtDilutionProduct.Location = New System.Drawing.Point(351, 15)
        Me.txtDilutionProduct.Name = "txtDilutionProduct"
        Me.txtDilutionProduct.Size = New System.Drawing.Size(74, 22)
        Me.txtDilutionProduct.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(346, 17)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "(for liquid formulation only) lb.[AI] per gallon [product]:"
        '
        'txtLbAIperGal
        '
        Me.txtLbAIperGal.Location = New System.Drawing.Point(364, 40)
        Me.txtLbAIperGal.Name = "txtLbAIperGal"
        Me.txtLbAIperGal.Size = New System.Drawing.Size(74, 22)
        Me.txtLbAIperGal.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 181)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(453, 34)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Application rate, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "based on the final form used in applications (product or spray dilution):"
        '
        'cbxUnitMass
        '
        Me.cbxUnitMass.FormattingEnabled = True
        Me.cbxUnitMass.Items.AddRange(New Object() {"lb.", "gal.", "oz."})
        Me.cbxUnitMass.Location = New System.Drawing.Point(178, 224)
        Me.cbxUnitMass.Name = "cbxUnitMass"
        Me.cbxUnitMass.Size = New System.Drawing.Size(74, 24)
        Me.cbxUnitMass.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(258, 227)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 17)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "per "
        '
        'txtLabelArea
        '
        Me.txtLabelArea.Location = New System.Drawing.Point(286, 226)
        Me.txtLabelArea.Name = "txtLabelArea"
        Me.txtLabelArea.Size = New System.Drawing.Size(74, 22)
        Me.txtLabelArea.TabIndex = 25
        '
        'chkDilution
        '
        Me.chkDilution.AutoSize = True
        Me.chkDilution.Location = New System.Drawing.Point(15, 68)
        Me.chkDilution.Name = "chkDilution"
        Me.chkDilution.Size = New System.Drawing.Size(455, 21)
        Me.chkDilution.TabIndex = 26
        Me.chkDilution.Text = "Dilution required. Retrieve data from mixing instructions in the label:"
        Me.chkDilution.UseVisualStyleBackColor = True
        '
        'RegEva_ratecal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(466, 362)
        Me.Controls.Add(Me.chkDilution)
        Me.Controls.Add(Me.txtLabelArea)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cbxUnitMass)
        Me.Controls.Add(Me.cbxUnitArea)
        Me.Controls.Add(Me.txtLabelMass)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtLbAIperGal)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.grpMixing)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.txtModelRate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtAIFraction)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "RegEva_ratecal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Rate Calculator"
        Me.grpMixing.ResumeLayout(False)
        Me.grpMixing.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAIFraction As System.Windows.Forms.TextBox
    Friend WithEvents txtLabelMass As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtModelRate As System.Windows.Forms.TextBox
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents cbxUnitArea As System.Windows.Forms.ComboBox
    Friend WithEvents grpMixing As System.Windows.Forms.GroupBox
    Friend WithEvents txtDilutionWater As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDilutionProduct As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLbAIperGal As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cbxUnitMass As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLabelArea As System.Windows.Forms.TextBox
    Friend WithEvents chkDilution As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
