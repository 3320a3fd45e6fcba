<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvAppl_Ub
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.bInterface = New System.Windows.Forms.Button()
        Me.bDriveway = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.bSidewalk = New System.Windows.Forms.Button()
        Me.bFoundation = New System.Windows.Forms.Button()
        Me.bWalkwayBack = New System.Windows.Forms.Button()
        Me.bWalkwayFront = New System.Windows.Forms.Button()
        Me.grbVerticalIMP = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtGarageDoor = New System.Windows.Forms.TextBox()
        Me.txtWallFront = New System.Windows.Forms.TextBox()
        Me.txtWallBack = New System.Windows.Forms.TextBox()
        Me.cbxGarageDoor = New System.Windows.Forms.ComboBox()
        Me.cbxWallFront = New System.Windows.Forms.ComboBox()
        Me.cbxWallBack = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.grbHorizontalIMP = New System.Windows.Forms.GroupBox()
        Me.txtInterface = New System.Windows.Forms.TextBox()
        Me.cbxInterface = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSidewalk = New System.Windows.Forms.TextBox()
        Me.txtDriveway = New System.Windows.Forms.TextBox()
        Me.txtWalkwayFront = New System.Windows.Forms.TextBox()
        Me.txtWalkwayBack = New System.Windows.Forms.TextBox()
        Me.cbxSidewalk = New System.Windows.Forms.ComboBox()
        Me.cbxDriveway = New System.Windows.Forms.ComboBox()
        Me.cbxWalkwayFront = New System.Windows.Forms.ComboBox()
        Me.cbxWalkwayBack = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtBuffer = New System.Windows.Forms.TextBox()
        Me.chkBuffer = New System.Windows.Forms.CheckBox()
        Me.cbxScenario = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblScenario = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grbVerticalIMP.SuspendLayout()
        Me.grbHorizontalIMP.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(952, 418)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.grbVerticalIMP)
        Me.TabPage1.Controls.Add(Me.grbHorizontalIMP)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(944, 389)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Application method"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.bInterface)
        Me.Panel1.Controls.Add(Me.bDriveway)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.bSidewalk)
        Me.Panel1.Controls.Add(Me.bFoundation)
        Me.Panel1.Controls.Add(Me.bWalkwayBack)
        Me.Panel1.Controls.Add(Me.bWalkwayFront)
        Me.Panel1.Location = New System.Drawing.Point(468, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(466, 383)
        Me.Panel1.TabIndex = 16
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(371, 34)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Components for horizontal impervious surfaces" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(for illustration only, not reflect " & _
            "actual dimension and size)"
        '
        'bInterface
        '
        Me.bInterface.BackColor = System.Drawing.SystemColors.Control
        Me.bInterface.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bInterface.Location = New System.Drawing.Point(125, 235)
        Me.bInterface.Name = "bInterface"
        Me.bInterface.Size = New System.Drawing.Size(75, 12)
        Me.bInterface.TabIndex = 10
        Me.bInterface.UseVisualStyleBackColor = False
        Me.bInterface.Visible = False
        '
        'bDriveway
        '
        Me.bDriveway.BackColor = System.Drawing.SystemColors.Control
        Me.bDriveway.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bDriveway.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bDriveway.Location = New System.Drawing.Point(125, 235)
        Me.bDriveway.Name = "bDriveway"
        Me.bDriveway.Size = New System.Drawing.Size(75, 140)
        Me.bDriveway.TabIndex = 9
        Me.bDriveway.Text = "Driveway"
        Me.bDriveway.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bDriveway.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button3)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(287, 44)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(168, 106)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Legend"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(12, 78)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(20, 20)
        Me.Button3.TabIndex = 17
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(38, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(121, 17)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Crack and crevice"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.HotTrack
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(12, 51)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(20, 20)
        Me.Button2.TabIndex = 15
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(38, 53)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 17)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Perimeter"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(12, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 20)
        Me.Button1.TabIndex = 13
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(38, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 17)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Untreated"
        '
        'bSidewalk
        '
        Me.bSidewalk.BackColor = System.Drawing.SystemColors.Control
        Me.bSidewalk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSidewalk.Location = New System.Drawing.Point(18, 350)
        Me.bSidewalk.Name = "bSidewalk"
        Me.bSidewalk.Size = New System.Drawing.Size(301, 25)
        Me.bSidewalk.TabIndex = 11
        Me.bSidewalk.Text = "Sidewalk"
        Me.bSidewalk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bSidewalk.UseVisualStyleBackColor = False
        '
        'bFoundation
        '
        Me.bFoundation.BackColor = System.Drawing.SystemColors.Control
        Me.bFoundation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bFoundation.Location = New System.Drawing.Point(70, 56)
        Me.bFoundation.Name = "bFoundation"
        Me.bFoundation.Size = New System.Drawing.Size(180, 180)
        Me.bFoundation.TabIndex = 8
        Me.bFoundation.Text = "Foundation"
        Me.bFoundation.UseVisualStyleBackColor = False
        '
        'bWalkwayBack
        '
        Me.bWalkwayBack.BackColor = System.Drawing.SystemColors.Control
        Me.bWalkwayBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bWalkwayBack.Location = New System.Drawing.Point(46, 34)
        Me.bWalkwayBack.Name = "bWalkwayBack"
        Me.bWalkwayBack.Size = New System.Drawing.Size(224, 159)
        Me.bWalkwayBack.TabIndex = 6
        Me.bWalkwayBack.Text = "Walkway"
        Me.bWalkwayBack.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.bWalkwayBack.UseVisualStyleBackColor = False
        '
        'bWalkwayFront
        '
        Me.bWalkwayFront.BackColor = System.Drawing.SystemColors.Control
        Me.bWalkwayFront.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bWalkwayFront.Location = New System.Drawing.Point(46, 189)
        Me.bWalkwayFront.Name = "bWalkwayFront"
        Me.bWalkwayFront.Size = New System.Drawing.Size(224, 65)
        Me.bWalkwayFront.TabIndex = 7
        Me.bWalkwayFront.Text = "Walkway"
        Me.bWalkwayFront.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.bWalkwayFront.UseVisualStyleBackColor = False
        '
        'grbVerticalIMP
        '
        Me.grbVerticalIMP.Controls.Add(Me.Label6)
        Me.grbVerticalIMP.Controls.Add(Me.txtGarageDoor)
        Me.grbVerticalIMP.Controls.Add(Me.txtWallFront)
        Me.grbVerticalIMP.Controls.Add(Me.txtWallBack)
        Me.grbVerticalIMP.Controls.Add(Me.cbxGarageDoor)
        Me.grbVerticalIMP.Controls.Add(Me.cbxWallFront)
        Me.grbVerticalIMP.Controls.Add(Me.cbxWallBack)
        Me.grbVerticalIMP.Controls.Add(Me.Label8)
        Me.grbVerticalIMP.Controls.Add(Me.Label9)
        Me.grbVerticalIMP.Controls.Add(Me.Label10)
        Me.grbVerticalIMP.Location = New System.Drawing.Point(6, 209)
        Me.grbVerticalIMP.Name = "grbVerticalIMP"
        Me.grbVerticalIMP.Size = New System.Drawing.Size(456, 125)
        Me.grbVerticalIMP.TabIndex = 4
        Me.grbVerticalIMP.TabStop = False
        Me.grbVerticalIMP.Text = "Impervious surfaces, vertical"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(376, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 17)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "width (ft)"
        '
        'txtGarageDoor
        '
        Me.txtGarageDoor.Enabled = False
        Me.txtGarageDoor.Location = New System.Drawing.Point(380, 89)
        Me.txtGarageDoor.Name = "txtGarageDoor"
        Me.txtGarageDoor.Size = New System.Drawing.Size(67, 22)
        Me.txtGarageDoor.TabIndex = 10
        '
        'txtWallFront
        '
        Me.txtWallFront.Enabled = False
        Me.txtWallFront.Location = New System.Drawing.Point(380, 59)
        Me.txtWallFront.Name = "txtWallFront"
        Me.txtWallFront.Size = New System.Drawing.Size(67, 22)
        Me.txtWallFront.TabIndex = 9
        '
        'txtWallBack
        '
        Me.txtWallBack.Enabled = False
        Me.txtWallBack.Location = New System.Drawing.Point(380, 29)
        Me.txtWallBack.Name = "txtWallBack"
        Me.txtWallBack.Size = New System.Drawing.Size(67, 22)
        Me.txtWallBack.TabIndex = 8
        '
        'cbxGarageDoor
        '
        Me.cbxGarageDoor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxGarageDoor.FormattingEnabled = True
        Me.cbxGarageDoor.Items.AddRange(New Object() {"Not treated", "Perimeter"})
        Me.cbxGarageDoor.Location = New System.Drawing.Point(237, 89)
        Me.cbxGarageDoor.Name = "cbxGarageDoor"
        Me.cbxGarageDoor.Size = New System.Drawing.Size(121, 24)
        Me.cbxGarageDoor.TabIndex = 6
        '
        'cbxWallFront
        '
        Me.cbxWallFront.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxWallFront.FormattingEnabled = True
        Me.cbxWallFront.Items.AddRange(New Object() {"Not treated", "Perimeter"})
        Me.cbxWallFront.Location = New System.Drawing.Point(237, 59)
        Me.cbxWallFront.Name = "cbxWallFront"
        Me.cbxWallFront.Size = New System.Drawing.Size(121, 24)
        Me.cbxWallFront.TabIndex = 5
        '
        'cbxWallBack
        '
        Me.cbxWallBack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxWallBack.FormattingEnabled = True
        Me.cbxWallBack.Items.AddRange(New Object() {"Not treated", "Perimeter"})
        Me.cbxWallBack.Location = New System.Drawing.Point(237, 29)
        Me.cbxWallBack.Name = "cbxWallBack"
        Me.cbxWallBack.Size = New System.Drawing.Size(121, 24)
        Me.cbxWallBack.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(24, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 17)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Garage door"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 17)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Wall (frontyard)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(107, 17)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Wall (backyard)"
        '
        'grbHorizontalIMP
        '
        Me.grbHorizontalIMP.Controls.Add(Me.txtInterface)
        Me.grbHorizontalIMP.Controls.Add(Me.cbxInterface)
        Me.grbHorizontalIMP.Controls.Add(Me.Label11)
        Me.grbHorizontalIMP.Controls.Add(Me.Label5)
        Me.grbHorizontalIMP.Controls.Add(Me.txtSidewalk)
        Me.grbHorizontalIMP.Controls.Add(Me.txtDriveway)
        Me.grbHorizontalIMP.Controls.Add(Me.txtWalkwayFront)
        Me.grbHorizontalIMP.Controls.Add(Me.txtWalkwayBack)
        Me.grbHorizontalIMP.Controls.Add(Me.cbxSidewalk)
        Me.grbHorizontalIMP.Controls.Add(Me.cbxDriveway)
        Me.grbHorizontalIMP.Controls.Add(Me.cbxWalkwayFront)
        Me.grbHorizontalIMP.Controls.Add(Me.cbxWalkwayBack)
        Me.grbHorizontalIMP.Controls.Add(Me.Label4)
        Me.grbHorizontalIMP.Controls.Add(Me.Label3)
        Me.grbHorizontalIMP.Controls.Add(Me.Label1)
        Me.grbHorizontalIMP.Controls.Add(Me.Label2)
        Me.grbHorizontalIMP.Location = New System.Drawing.Point(6, 14)
        Me.grbHorizontalIMP.Name = "grbHorizontalIMP"
        Me.grbHorizontalIMP.Size = New System.Drawing.Size(456, 189)
        Me.grbHorizontalIMP.TabIndex = 3
        Me.grbHorizontalIMP.TabStop = False
        Me.grbHorizontalIMP.Text = "Impervious surfaces, horizontal"
        '
        'txtInterface
        '
        Me.txtInterface.Enabled = False
        Me.txtInterface.Location = New System.Drawing.Point(379, 90)
        Me.txtInterface.Name = "txtInterface"
        Me.txtInterface.Size = New System.Drawing.Size(68, 22)
        Me.txtInterface.TabIndex = 15
        '
        'cbxInterface
        '
        Me.cbxInterface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxInterface.FormattingEnabled = True
        Me.cbxInterface.Items.AddRange(New Object() {"Not treated", "Perimeter"})
        Me.cbxInterface.Location = New System.Drawing.Point(237, 90)
        Me.cbxInterface.Name = "cbxInterface"
        Me.cbxInterface.Size = New System.Drawing.Size(121, 24)
        Me.cbxInterface.TabIndex = 14
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(208, 17)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Garage door-driveway interface"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(377, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 17)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "width (ft)"
        '
        'txtSidewalk
        '
        Me.txtSidewalk.Enabled = False
        Me.txtSidewalk.Location = New System.Drawing.Point(380, 155)
        Me.txtSidewalk.Name = "txtSidewalk"
        Me.txtSidewalk.Size = New System.Drawing.Size(67, 22)
        Me.txtSidewalk.TabIndex = 11
        '
        'txtDriveway
        '
        Me.txtDriveway.Enabled = False
        Me.txtDriveway.Location = New System.Drawing.Point(380, 125)
        Me.txtDriveway.Name = "txtDriveway"
        Me.txtDriveway.Size = New System.Drawing.Size(67, 22)
        Me.txtDriveway.TabIndex = 10
        '
        'txtWalkwayFront
        '
        Me.txtWalkwayFront.Enabled = False
        Me.txtWalkwayFront.Location = New System.Drawing.Point(380, 61)
        Me.txtWalkwayFront.Name = "txtWalkwayFront"
        Me.txtWalkwayFront.Size = New System.Drawing.Size(67, 22)
        Me.txtWalkwayFront.TabIndex = 9
        '
        'txtWalkwayBack
        '
        Me.txtWalkwayBack.Enabled = False
        Me.txtWalkwayBack.Location = New System.Drawing.Point(380, 31)
        Me.txtWalkwayBack.Name = "txtWalkwayBack"
        Me.txtWalkwayBack.Size = New System.Drawing.Size(67, 22)
        Me.txtWalkwayBack.TabIndex = 8
        '
        'cbxSidewalk
        '
        Me.cbxSidewalk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSidewalk.FormattingEnabled = True
        Me.cbxSidewalk.Items.AddRange(New Object() {"Not treated", "Crack & crevice"})
        Me.cbxSidewalk.Location = New System.Drawing.Point(237, 153)
        Me.cbxSidewalk.Name = "cbxSidewalk"
        Me.cbxSidewalk.Size = New System.Drawing.Size(121, 24)
        Me.cbxSidewalk.TabIndex = 7
        '
        'cbxDriveway
        '
        Me.cbxDriveway.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDriveway.FormattingEnabled = True
        Me.cbxDriveway.Items.AddRange(New Object() {"Not treated", "Crack & crevice"})
        Me.cbxDriveway.Location = New System.Drawing.Point(237, 123)
        Me.cbxDriveway.Name = "cbxDriveway"
        Me.cbxDriveway.Size = New System.Drawing.Size(121, 24)
        Me.cbxDriveway.TabIndex = 6
        '
        'cbxWalkwayFront
        '
        Me.cbxWalkwayFront.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxWalkwayFront.FormattingEnabled = True
        Me.cbxWalkwayFront.Items.AddRange(New Object() {"Not treated", "Perimeter", "Crack & crevice"})
        Me.cbxWalkwayFront.Location = New System.Drawing.Point(237, 59)
        Me.cbxWalkwayFront.Name = "cbxWalkwayFront"
        Me.cbxWalkwayFront.Size = New System.Drawing.Size(121, 24)
        Me.cbxWalkwayFront.TabIndex = 5
        '
        'cbxWalkwayBack
        '
        Me.cbxWalkwayBack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxWalkwayBack.FormattingEnabled = True
        Me.cbxWalkwayBack.Items.AddRange(New Object() {"Not treated", "Perimeter", "Crack & crevice"})
        Me.cbxWalkwayBack.Location = New System.Drawing.Point(237, 29)
        Me.cbxWalkwayBack.Name = "cbxWalkwayBack"
        Me.cbxWalkwayBack.Size = New System.Drawing.Size(121, 24)
        Me.cbxWalkwayBack.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 153)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Sidewalk"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Driveway"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Walkway (frontyard)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Backyard"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(944, 389)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Additional method"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(462, 17)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Reserved for secondary application methods, such as homeowner uses."
        '
        'txtBuffer
        '
        Me.txtBuffer.Location = New System.Drawing.Point(646, 442)
        Me.txtBuffer.Name = "txtBuffer"
        Me.txtBuffer.Size = New System.Drawing.Size(67, 22)
        Me.txtBuffer.TabIndex = 1
        Me.txtBuffer.Visible = False
        '
        'chkBuffer
        '
        Me.chkBuffer.AutoSize = True
        Me.chkBuffer.Location = New System.Drawing.Point(502, 442)
        Me.chkBuffer.Name = "chkBuffer"
        Me.chkBuffer.Size = New System.Drawing.Size(314, 38)
        Me.chkBuffer.TabIndex = 0
        Me.chkBuffer.Text = "Pervious surfaces: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "set buffer (ft) away from impervious surfaces:"
        Me.chkBuffer.UseVisualStyleBackColor = True
        Me.chkBuffer.Visible = False
        '
        'cbxScenario
        '
        Me.cbxScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxScenario.FormattingEnabled = True
        Me.cbxScenario.Items.AddRange(New Object() {"Example 1", "Example 2"})
        Me.cbxScenario.Location = New System.Drawing.Point(37, 21)
        Me.cbxScenario.Name = "cbxScenario"
        Me.cbxScenario.Size = New System.Drawing.Size(420, 24)
        Me.cbxScenario.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblScenario)
        Me.GroupBox3.Controls.Add(Me.cbxScenario)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 428)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(480, 94)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Example scenarios"
        '
        'lblScenario
        '
        Me.lblScenario.AutoSize = True
        Me.lblScenario.Location = New System.Drawing.Point(34, 48)
        Me.lblScenario.Name = "lblScenario"
        Me.lblScenario.Size = New System.Drawing.Size(223, 17)
        Me.lblScenario.TabIndex = 3
        Me.lblScenario.Text = "Select a scenario for description..."
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(864, 493)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 23)
        Me.btnUpdate.TabIndex = 5
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'frmAdvAppl_Ub
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(961, 528)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtBuffer)
        Me.Controls.Add(Me.chkBuffer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAdvAppl_Ub"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Advanced options for residential uses"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.grbVerticalIMP.ResumeLayout(False)
        Me.grbVerticalIMP.PerformLayout()
        Me.grbHorizontalIMP.ResumeLayout(False)
        Me.grbHorizontalIMP.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtBuffer As System.Windows.Forms.TextBox
    Friend WithEvents grbHorizontalIMP As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxWalkwayBack As System.Windows.Forms.ComboBox
    Friend WithEvents cbxWalkwayFront As System.Windows.Forms.ComboBox
    Friend WithEvents txtWalkwayFront As System.Windows.Forms.TextBox
    Friend WithEvents txtWalkwayBack As System.Windows.Forms.TextBox
    Friend WithEvents grbVerticalIMP As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtWallFront As System.Windows.Forms.TextBox
    Friend WithEvents txtWallBack As System.Windows.Forms.TextBox
    Friend WithEvents cbxWallFront As System.Windows.Forms.ComboBox
    Friend WithEvents cbxWallBack As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents bWalkwayBack As System.Windows.Forms.Button
    Friend WithEvents bWalkwayFront As System.Windows.Forms.Button
End Class
