<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ricePara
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
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tlp_Flood = New System.Windows.Forms.TableLayoutPanel()
        Me.txtDDdrain = New System.Windows.Forms.TextBox()
        Me.txtMMdrain = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtWaterDepth = New System.Windows.Forms.TextBox()
        Me.txtDDflood = New System.Windows.Forms.TextBox()
        Me.txtMMflood = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tlp_Rice = New System.Windows.Forms.TableLayoutPanel()
        Me.txtMMharvest = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtCoverage = New System.Windows.Forms.TextBox()
        Me.txtDDmature = New System.Windows.Forms.TextBox()
        Me.txtMMmature = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDDseed = New System.Windows.Forms.TextBox()
        Me.txtMMseed = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtDDharvest = New System.Windows.Forms.TextBox()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.chkCArice = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.tlp_Flood.SuspendLayout()
        Me.tlp_Rice.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(31, 319)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(579, 132)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Built-in assumptions"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(381, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(111, 17)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "leakage (m/d)=0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 88)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(463, 34)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Other physical parameters follow the parameterization in ""USEPA pond""." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please refer to th" & _
    "e ""receiving-water scenario"" for more information."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(285, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "weather data=Sacramento (WBAN# 23232) "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(381, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(151, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "slow release (1/day)=0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(197, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "reference temperature (C)=20"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(209, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "heat of enthalpy (J/mol)=59,000"
        '
        'tlp_Flood
        '
        Me.tlp_Flood.ColumnCount = 4
        Me.tlp_Flood.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.98246!))
        Me.tlp_Flood.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.01754!))
        Me.tlp_Flood.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 129.0!))
        Me.tlp_Flood.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 172.0!))
        Me.tlp_Flood.Controls.Add(Me.txtDDdrain, 2, 2)
        Me.tlp_Flood.Controls.Add(Me.txtMMdrain, 1, 2)
        Me.tlp_Flood.Controls.Add(Me.Label10, 0, 2)
        Me.tlp_Flood.Controls.Add(Me.txtWaterDepth, 3, 1)
        Me.tlp_Flood.Controls.Add(Me.txtDDflood, 2, 1)
        Me.tlp_Flood.Controls.Add(Me.txtMMflood, 1, 1)
        Me.tlp_Flood.Controls.Add(Me.Label9, 0, 1)
        Me.tlp_Flood.Controls.Add(Me.Label8, 3, 0)
        Me.tlp_Flood.Controls.Add(Me.Label7, 2, 0)
        Me.tlp_Flood.Controls.Add(Me.Label6, 1, 0)
        Me.tlp_Flood.Controls.Add(Me.Label5, 0, 0)
        Me.tlp_Flood.Location = New System.Drawing.Point(31, 56)
        Me.tlp_Flood.Name = "tlp_Flood"
        Me.tlp_Flood.RowCount = 3
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.tlp_Flood.Size = New System.Drawing.Size(579, 97)
        Me.tlp_Flood.TabIndex = 2
        '
        'txtDDdrain
        '
        Me.txtDDdrain.Location = New System.Drawing.Point(280, 67)
        Me.txtDDdrain.Name = "txtDDdrain"
        Me.txtDDdrain.Size = New System.Drawing.Size(100, 22)
        Me.txtDDdrain.TabIndex = 10
        Me.txtDDdrain.Text = "25"
        '
        'txtMMdrain
        '
        Me.txtMMdrain.Location = New System.Drawing.Point(150, 67)
        Me.txtMMdrain.Name = "txtMMdrain"
        Me.txtMMdrain.Size = New System.Drawing.Size(100, 22)
        Me.txtMMdrain.TabIndex = 9
        Me.txtMMdrain.Text = "9"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 17)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Final drainage"
        '
        'txtWaterDepth
        '
        Me.txtWaterDepth.Location = New System.Drawing.Point(409, 35)
        Me.txtWaterDepth.Name = "txtWaterDepth"
        Me.txtWaterDepth.Size = New System.Drawing.Size(100, 22)
        Me.txtWaterDepth.TabIndex = 7
        Me.txtWaterDepth.Text = "0.1016"
        '
        'txtDDflood
        '
        Me.txtDDflood.Location = New System.Drawing.Point(280, 35)
        Me.txtDDflood.Name = "txtDDflood"
        Me.txtDDflood.Size = New System.Drawing.Size(100, 22)
        Me.txtDDflood.TabIndex = 6
        Me.txtDDflood.Text = "3"
        '
        'txtMMflood
        '
        Me.txtMMflood.Location = New System.Drawing.Point(150, 35)
        Me.txtMMflood.Name = "txtMMflood"
        Me.txtMMflood.Size = New System.Drawing.Size(100, 22)
        Me.txtMMflood.TabIndex = 5
        Me.txtMMflood.Text = "5"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 17)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Initial flooding"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(409, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 17)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Target water depth (m)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(280, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 17)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Day"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(150, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 17)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Month"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Water management"
        '
        'tlp_Rice
        '
        Me.tlp_Rice.ColumnCount = 4
        Me.tlp_Rice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.98246!))
        Me.tlp_Rice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.01754!))
        Me.tlp_Rice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 129.0!))
        Me.tlp_Rice.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 172.0!))
        Me.tlp_Rice.Controls.Add(Me.txtMMharvest, 1, 3)
        Me.tlp_Rice.Controls.Add(Me.Label20, 0, 3)
        Me.tlp_Rice.Controls.Add(Me.txtCoverage, 3, 2)
        Me.tlp_Rice.Controls.Add(Me.txtDDmature, 2, 2)
        Me.tlp_Rice.Controls.Add(Me.txtMMmature, 1, 2)
        Me.tlp_Rice.Controls.Add(Me.Label14, 0, 2)
        Me.tlp_Rice.Controls.Add(Me.txtDDseed, 2, 1)
        Me.tlp_Rice.Controls.Add(Me.txtMMseed, 1, 1)
        Me.tlp_Rice.Controls.Add(Me.Label15, 0, 1)
        Me.tlp_Rice.Controls.Add(Me.Label16, 3, 0)
        Me.tlp_Rice.Controls.Add(Me.Label17, 2, 0)
        Me.tlp_Rice.Controls.Add(Me.Label18, 1, 0)
        Me.tlp_Rice.Controls.Add(Me.Label19, 0, 0)
        Me.tlp_Rice.Controls.Add(Me.txtDDharvest, 2, 3)
        Me.tlp_Rice.Location = New System.Drawing.Point(31, 172)
        Me.tlp_Rice.Name = "tlp_Rice"
        Me.tlp_Rice.RowCount = 4
        Me.tlp_Rice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 44.26229!))
        Me.tlp_Rice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 55.73771!))
        Me.tlp_Rice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.tlp_Rice.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.tlp_Rice.Size = New System.Drawing.Size(579, 124)
        Me.tlp_Rice.TabIndex = 11
        '
        'txtMMharvest
        '
        Me.txtMMharvest.Location = New System.Drawing.Point(150, 97)
        Me.txtMMharvest.Name = "txtMMharvest"
        Me.txtMMharvest.Size = New System.Drawing.Size(100, 22)
        Me.txtMMharvest.TabIndex = 14
        Me.txtMMharvest.Text = "10"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 94)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 17)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "Harvest"
        '
        'txtCoverage
        '
        Me.txtCoverage.Location = New System.Drawing.Point(409, 64)
        Me.txtCoverage.Name = "txtCoverage"
        Me.txtCoverage.Size = New System.Drawing.Size(100, 22)
        Me.txtCoverage.TabIndex = 11
        Me.txtCoverage.Text = "1"
        '
        'txtDDmature
        '
        Me.txtDDmature.Location = New System.Drawing.Point(280, 64)
        Me.txtDDmature.Name = "txtDDmature"
        Me.txtDDmature.Size = New System.Drawing.Size(100, 22)
        Me.txtDDmature.TabIndex = 10
        Me.txtDDmature.Text = "25"
        '
        'txtMMmature
        '
        Me.txtMMmature.Location = New System.Drawing.Point(150, 64)
        Me.txtMMmature.Name = "txtMMmature"
        Me.txtMMmature.Size = New System.Drawing.Size(100, 22)
        Me.txtMMmature.TabIndex = 9
        Me.txtMMmature.Text = "9"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 61)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(58, 17)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Maturity"
        '
        'txtDDseed
        '
        Me.txtDDseed.Location = New System.Drawing.Point(280, 30)
        Me.txtDDseed.Name = "txtDDseed"
        Me.txtDDseed.Size = New System.Drawing.Size(100, 22)
        Me.txtDDseed.TabIndex = 6
        Me.txtDDseed.Text = "23"
        '
        'txtMMseed
        '
        Me.txtMMseed.Location = New System.Drawing.Point(150, 30)
        Me.txtMMseed.Name = "txtMMseed"
        Me.txtMMseed.Size = New System.Drawing.Size(100, 22)
        Me.txtMMseed.TabIndex = 5
        Me.txtMMseed.Text = "5"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 27)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 17)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Seedling"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(409, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(136, 17)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Max. areal coverage"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(280, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 17)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Day"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(150, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 17)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Month"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 17)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Crop data"
        '
        'txtDDharvest
        '
        Me.txtDDharvest.Location = New System.Drawing.Point(280, 97)
        Me.txtDDharvest.Name = "txtDDharvest"
        Me.txtDDharvest.Size = New System.Drawing.Size(100, 22)
        Me.txtDDharvest.TabIndex = 13
        Me.txtDDharvest.Text = "9"
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(605, 507)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(75, 23)
        Me.btnSubmit.TabIndex = 73
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'chkCArice
        '
        Me.chkCArice.AutoSize = True
        Me.chkCArice.Checked = True
        Me.chkCArice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCArice.Location = New System.Drawing.Point(12, 12)
        Me.chkCArice.Name = "chkCArice"
        Me.chkCArice.Size = New System.Drawing.Size(276, 21)
        Me.chkCArice.TabIndex = 74
        Me.chkCArice.Text = "use USEPA scenario for California rice:"
        Me.chkCArice.UseVisualStyleBackColor = True
        '
        'ricePara
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 542)
        Me.Controls.Add(Me.tlp_Flood)
        Me.Controls.Add(Me.tlp_Rice)
        Me.Controls.Add(Me.chkCArice)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ricePara"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Additional parameters for evaluation in flooded fields"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tlp_Flood.ResumeLayout(False)
        Me.tlp_Flood.PerformLayout()
        Me.tlp_Rice.ResumeLayout(False)
        Me.tlp_Rice.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tlp_Flood As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtDDdrain As System.Windows.Forms.TextBox
    Friend WithEvents txtMMdrain As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWaterDepth As System.Windows.Forms.TextBox
    Friend WithEvents txtDDflood As System.Windows.Forms.TextBox
    Friend WithEvents txtMMflood As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tlp_Rice As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtMMharvest As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtCoverage As System.Windows.Forms.TextBox
    Friend WithEvents txtDDmature As System.Windows.Forms.TextBox
    Friend WithEvents txtMMmature As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDDseed As System.Windows.Forms.TextBox
    Friend WithEvents txtMMseed As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDDharvest As System.Windows.Forms.TextBox
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents chkCArice As System.Windows.Forms.CheckBox
End Class
