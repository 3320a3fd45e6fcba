<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAdvAppl_Ub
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GrpComponents = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtPervious = New System.Windows.Forms.TextBox()
        Me.txtGarageDoor = New System.Windows.Forms.TextBox()
        Me.cbxPervious = New System.Windows.Forms.ComboBox()
        Me.txtInterface = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtWall = New System.Windows.Forms.TextBox()
        Me.cbxInterface = New System.Windows.Forms.ComboBox()
        Me.cbxGarageDoor = New System.Windows.Forms.ComboBox()
        Me.cbxWalkway = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbxWall = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblGarageDoor = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSidewalk = New System.Windows.Forms.TextBox()
        Me.LblDriveway = New System.Windows.Forms.Label()
        Me.txtDriveway = New System.Windows.Forms.TextBox()
        Me.LblSideway = New System.Windows.Forms.Label()
        Me.txtWalkway = New System.Windows.Forms.TextBox()
        Me.cbxDriveway = New System.Windows.Forms.ComboBox()
        Me.cbxSidewalk = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.bSidewalk = New System.Windows.Forms.Button()
        Me.bInterface = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.bDriveway = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.bFoundation = New System.Windows.Forms.Button()
        Me.bWalkway = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbxScenario = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblScenario = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.ChkBuffer = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ChkNoFrontWall = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GrpComponents.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1039, 436)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GrpComponents)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Size = New System.Drawing.Size(1031, 407)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Application method"
        '
        'GrpComponents
        '
        Me.GrpComponents.Controls.Add(Me.Label20)
        Me.GrpComponents.Controls.Add(Me.Label7)
        Me.GrpComponents.Controls.Add(Me.Label19)
        Me.GrpComponents.Controls.Add(Me.txtPervious)
        Me.GrpComponents.Controls.Add(Me.txtGarageDoor)
        Me.GrpComponents.Controls.Add(Me.cbxPervious)
        Me.GrpComponents.Controls.Add(Me.txtInterface)
        Me.GrpComponents.Controls.Add(Me.Label18)
        Me.GrpComponents.Controls.Add(Me.txtWall)
        Me.GrpComponents.Controls.Add(Me.cbxInterface)
        Me.GrpComponents.Controls.Add(Me.cbxGarageDoor)
        Me.GrpComponents.Controls.Add(Me.cbxWalkway)
        Me.GrpComponents.Controls.Add(Me.Label11)
        Me.GrpComponents.Controls.Add(Me.cbxWall)
        Me.GrpComponents.Controls.Add(Me.Label2)
        Me.GrpComponents.Controls.Add(Me.LblGarageDoor)
        Me.GrpComponents.Controls.Add(Me.Label5)
        Me.GrpComponents.Controls.Add(Me.Label10)
        Me.GrpComponents.Controls.Add(Me.txtSidewalk)
        Me.GrpComponents.Controls.Add(Me.LblDriveway)
        Me.GrpComponents.Controls.Add(Me.txtDriveway)
        Me.GrpComponents.Controls.Add(Me.LblSideway)
        Me.GrpComponents.Controls.Add(Me.txtWalkway)
        Me.GrpComponents.Controls.Add(Me.cbxDriveway)
        Me.GrpComponents.Controls.Add(Me.cbxSidewalk)
        Me.GrpComponents.Location = New System.Drawing.Point(7, 10)
        Me.GrpComponents.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpComponents.Name = "GrpComponents"
        Me.GrpComponents.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GrpComponents.Size = New System.Drawing.Size(512, 386)
        Me.GrpComponents.TabIndex = 6
        Me.GrpComponents.TabStop = False
        Me.GrpComponents.Text = "Landscape components"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(23, 305)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(114, 17)
        Me.Label20.TabIndex = 22
        Me.Label20.Text = "Pervious surface"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 337)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 16)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Soil and vegetation"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(23, 192)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(113, 17)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "Vertical surfaces"
        '
        'txtPervious
        '
        Me.txtPervious.Enabled = False
        Me.txtPervious.Location = New System.Drawing.Point(411, 334)
        Me.txtPervious.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPervious.Name = "txtPervious"
        Me.txtPervious.Size = New System.Drawing.Size(67, 22)
        Me.txtPervious.TabIndex = 19
        '
        'txtGarageDoor
        '
        Me.txtGarageDoor.Enabled = False
        Me.txtGarageDoor.Location = New System.Drawing.Point(413, 223)
        Me.txtGarageDoor.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtGarageDoor.Name = "txtGarageDoor"
        Me.txtGarageDoor.Size = New System.Drawing.Size(67, 22)
        Me.txtGarageDoor.TabIndex = 10
        '
        'cbxPervious
        '
        Me.cbxPervious.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPervious.FormattingEnabled = True
        Me.cbxPervious.Items.AddRange(New Object() {"Not treated", "Broadcast", "Perimeter", "C&C or spot", "Area spray"})
        Me.cbxPervious.Location = New System.Drawing.Point(271, 331)
        Me.cbxPervious.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbxPervious.Name = "cbxPervious"
        Me.cbxPervious.Size = New System.Drawing.Size(120, 24)
        Me.cbxPervious.TabIndex = 18
        '
        'txtInterface
        '
        Me.txtInterface.Enabled = False
        Me.txtInterface.Location = New System.Drawing.Point(412, 91)
        Me.txtInterface.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtInterface.Name = "txtInterface"
        Me.txtInterface.Size = New System.Drawing.Size(68, 22)
        Me.txtInterface.TabIndex = 15
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(23, 30)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(202, 17)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Horizontal impervious surfaces"
        '
        'txtWall
        '
        Me.txtWall.Enabled = False
        Me.txtWall.Location = New System.Drawing.Point(413, 258)
        Me.txtWall.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtWall.Name = "txtWall"
        Me.txtWall.Size = New System.Drawing.Size(67, 22)
        Me.txtWall.TabIndex = 8
        '
        'cbxInterface
        '
        Me.cbxInterface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxInterface.FormattingEnabled = True
        Me.cbxInterface.Items.AddRange(New Object() {"Not treated", "Perimeter", "C&C or spot"})
        Me.cbxInterface.Location = New System.Drawing.Point(271, 91)
        Me.cbxInterface.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbxInterface.Name = "cbxInterface"
        Me.cbxInterface.Size = New System.Drawing.Size(121, 24)
        Me.cbxInterface.TabIndex = 14
        '
        'cbxGarageDoor
        '
        Me.cbxGarageDoor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxGarageDoor.FormattingEnabled = True
        Me.cbxGarageDoor.Items.AddRange(New Object() {"Not treated", "Perimeter"})
        Me.cbxGarageDoor.Location = New System.Drawing.Point(271, 223)
        Me.cbxGarageDoor.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbxGarageDoor.Name = "cbxGarageDoor"
        Me.cbxGarageDoor.Size = New System.Drawing.Size(121, 24)
        Me.cbxGarageDoor.TabIndex = 6
        '
        'cbxWalkway
        '
        Me.cbxWalkway.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxWalkway.FormattingEnabled = True
        Me.cbxWalkway.Items.AddRange(New Object() {"Not treated", "Perimeter", "C&C or spot"})
        Me.cbxWalkway.Location = New System.Drawing.Point(271, 63)
        Me.cbxWalkway.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbxWalkway.Name = "cbxWalkway"
        Me.cbxWalkway.Size = New System.Drawing.Size(121, 24)
        Me.cbxWalkway.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(23, 95)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(196, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Garage door-driveway interface"
        '
        'cbxWall
        '
        Me.cbxWall.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxWall.FormattingEnabled = True
        Me.cbxWall.Items.AddRange(New Object() {"Not treated", "Perimeter"})
        Me.cbxWall.Location = New System.Drawing.Point(271, 258)
        Me.cbxWall.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbxWall.Name = "cbxWall"
        Me.cbxWall.Size = New System.Drawing.Size(121, 24)
        Me.cbxWall.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Walkway"
        '
        'LblGarageDoor
        '
        Me.LblGarageDoor.AutoSize = True
        Me.LblGarageDoor.Location = New System.Drawing.Point(23, 226)
        Me.LblGarageDoor.Name = "LblGarageDoor"
        Me.LblGarageDoor.Size = New System.Drawing.Size(84, 16)
        Me.LblGarageDoor.TabIndex = 2
        Me.LblGarageDoor.Text = "Garage door"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(411, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "width (ft)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(23, 261)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Wall"
        '
        'txtSidewalk
        '
        Me.txtSidewalk.Enabled = False
        Me.txtSidewalk.Location = New System.Drawing.Point(413, 160)
        Me.txtSidewalk.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSidewalk.Name = "txtSidewalk"
        Me.txtSidewalk.Size = New System.Drawing.Size(67, 22)
        Me.txtSidewalk.TabIndex = 11
        '
        'LblDriveway
        '
        Me.LblDriveway.AutoSize = True
        Me.LblDriveway.Location = New System.Drawing.Point(23, 124)
        Me.LblDriveway.Name = "LblDriveway"
        Me.LblDriveway.Size = New System.Drawing.Size(63, 16)
        Me.LblDriveway.TabIndex = 2
        Me.LblDriveway.Text = "Driveway"
        '
        'txtDriveway
        '
        Me.txtDriveway.Enabled = False
        Me.txtDriveway.Location = New System.Drawing.Point(413, 127)
        Me.txtDriveway.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtDriveway.Name = "txtDriveway"
        Me.txtDriveway.Size = New System.Drawing.Size(67, 22)
        Me.txtDriveway.TabIndex = 10
        '
        'LblSideway
        '
        Me.LblSideway.AutoSize = True
        Me.LblSideway.Location = New System.Drawing.Point(23, 154)
        Me.LblSideway.Name = "LblSideway"
        Me.LblSideway.Size = New System.Drawing.Size(62, 16)
        Me.LblSideway.TabIndex = 3
        Me.LblSideway.Text = "Sidewalk"
        '
        'txtWalkway
        '
        Me.txtWalkway.Enabled = False
        Me.txtWalkway.Location = New System.Drawing.Point(413, 64)
        Me.txtWalkway.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtWalkway.Name = "txtWalkway"
        Me.txtWalkway.Size = New System.Drawing.Size(67, 22)
        Me.txtWalkway.TabIndex = 8
        '
        'cbxDriveway
        '
        Me.cbxDriveway.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDriveway.FormattingEnabled = True
        Me.cbxDriveway.Items.AddRange(New Object() {"Not treated", "C&C or spot"})
        Me.cbxDriveway.Location = New System.Drawing.Point(271, 124)
        Me.cbxDriveway.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbxDriveway.Name = "cbxDriveway"
        Me.cbxDriveway.Size = New System.Drawing.Size(121, 24)
        Me.cbxDriveway.TabIndex = 6
        '
        'cbxSidewalk
        '
        Me.cbxSidewalk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSidewalk.FormattingEnabled = True
        Me.cbxSidewalk.Items.AddRange(New Object() {"Not treated", "C&C or spot"})
        Me.cbxSidewalk.Location = New System.Drawing.Point(271, 154)
        Me.cbxSidewalk.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbxSidewalk.Name = "cbxSidewalk"
        Me.cbxSidewalk.Size = New System.Drawing.Size(121, 24)
        Me.cbxSidewalk.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.bSidewalk)
        Me.Panel1.Controls.Add(Me.bInterface)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.bDriveway)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.bFoundation)
        Me.Panel1.Controls.Add(Me.bWalkway)
        Me.Panel1.Location = New System.Drawing.Point(551, 10)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(467, 386)
        Me.Panel1.TabIndex = 16
        '
        'bSidewalk
        '
        Me.bSidewalk.BackColor = System.Drawing.SystemColors.Control
        Me.bSidewalk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bSidewalk.Location = New System.Drawing.Point(19, 350)
        Me.bSidewalk.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.bSidewalk.Name = "bSidewalk"
        Me.bSidewalk.Size = New System.Drawing.Size(301, 26)
        Me.bSidewalk.TabIndex = 11
        Me.bSidewalk.Text = "Sidewalk"
        Me.bSidewalk.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.bSidewalk.UseVisualStyleBackColor = False
        '
        'bInterface
        '
        Me.bInterface.BackColor = System.Drawing.SystemColors.Control
        Me.bInterface.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bInterface.Location = New System.Drawing.Point(125, 236)
        Me.bInterface.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.bInterface.Name = "bInterface"
        Me.bInterface.Size = New System.Drawing.Size(81, 18)
        Me.bInterface.TabIndex = 10
        Me.bInterface.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(284, 32)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Components for horizontal impervious surfaces" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(for illustration only, not to " & _
    "scale)"
        '
        'bDriveway
        '
        Me.bDriveway.BackColor = System.Drawing.SystemColors.Control
        Me.bDriveway.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bDriveway.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bDriveway.Location = New System.Drawing.Point(125, 252)
        Me.bDriveway.Margin = New System.Windows.Forms.Padding(0)
        Me.bDriveway.Name = "bDriveway"
        Me.bDriveway.Size = New System.Drawing.Size(81, 122)
        Me.bDriveway.TabIndex = 9
        Me.bDriveway.Text = "Driveway"
        Me.bDriveway.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button3)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Location = New System.Drawing.Point(280, 44)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox4.Size = New System.Drawing.Size(173, 106)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Legend"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(12, 53)
        Me.Button3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(20, 20)
        Me.Button3.TabIndex = 17
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(37, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(115, 16)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Crack and crevice"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.HotTrack
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(12, 80)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(20, 20)
        Me.Button2.TabIndex = 15
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(12, 25)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 20)
        Me.Button1.TabIndex = 13
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(37, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 16)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Untreated"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(37, 82)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 16)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Perimeter"
        '
        'bFoundation
        '
        Me.bFoundation.BackColor = System.Drawing.SystemColors.Control
        Me.bFoundation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bFoundation.Location = New System.Drawing.Point(68, 71)
        Me.bFoundation.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.bFoundation.Name = "bFoundation"
        Me.bFoundation.Size = New System.Drawing.Size(180, 166)
        Me.bFoundation.TabIndex = 8
        Me.bFoundation.Text = "Foundation"
        Me.bFoundation.UseVisualStyleBackColor = False
        '
        'bWalkway
        '
        Me.bWalkway.BackColor = System.Drawing.SystemColors.Control
        Me.bWalkway.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bWalkway.Location = New System.Drawing.Point(45, 49)
        Me.bWalkway.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.bWalkway.Name = "bWalkway"
        Me.bWalkway.Size = New System.Drawing.Size(224, 206)
        Me.bWalkway.TabIndex = 6
        Me.bWalkway.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.bWalkway.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Size = New System.Drawing.Size(1031, 407)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Additional method"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(16, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(436, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Reserved for secondary application methods, such as homeowner uses."
        '
        'cbxScenario
        '
        Me.cbxScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxScenario.FormattingEnabled = True
        Me.cbxScenario.Items.AddRange(New Object() {"(Bifenthrin) 2013 label change, bifenthrin MOA, and CDPR Surface Water Regulations", "(Other pyrethroids) 2013 label change and CDPR Surface Water Regulations", "(Fipronil) 2018 label change"})
        Me.cbxScenario.Location = New System.Drawing.Point(39, 21)
        Me.cbxScenario.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cbxScenario.Name = "cbxScenario"
        Me.cbxScenario.Size = New System.Drawing.Size(701, 24)
        Me.cbxScenario.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblScenario)
        Me.GroupBox3.Controls.Add(Me.cbxScenario)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 549)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox3.Size = New System.Drawing.Size(773, 94)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Example predefined scenarios"
        '
        'lblScenario
        '
        Me.lblScenario.AutoSize = True
        Me.lblScenario.Location = New System.Drawing.Point(35, 48)
        Me.lblScenario.Name = "lblScenario"
        Me.lblScenario.Size = New System.Drawing.Size(207, 16)
        Me.lblScenario.TabIndex = 3
        Me.lblScenario.Text = "Select a scenario for description..."
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(848, 612)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(75, 31)
        Me.btnUpdate.TabIndex = 5
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'ChkBuffer
        '
        Me.ChkBuffer.AutoSize = True
        Me.ChkBuffer.Location = New System.Drawing.Point(33, 60)
        Me.ChkBuffer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChkBuffer.Name = "ChkBuffer"
        Me.ChkBuffer.Size = New System.Drawing.Size(730, 20)
        Me.ChkBuffer.TabIndex = 23
        Me.ChkBuffer.Text = "[Soil and vegetation] Except for pinstream treatment, do not apply within two fee" &
    "t from any horizontal impervious surface."
        Me.ChkBuffer.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ChkNoFrontWall)
        Me.GroupBox1.Controls.Add(Me.ChkBuffer)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 454)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(1029, 89)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mitigation options"
        '
        'ChkNoFrontWall
        '
        Me.ChkNoFrontWall.AutoSize = True
        Me.ChkNoFrontWall.Location = New System.Drawing.Point(33, 31)
        Me.ChkNoFrontWall.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChkNoFrontWall.Name = "ChkNoFrontWall"
        Me.ChkNoFrontWall.Size = New System.Drawing.Size(836, 20)
        Me.ChkNoFrontWall.TabIndex = 24
        Me.ChkNoFrontWall.Text = "[Vertical exterior surfaces ] Do not apply to sections that abut non-porous horiz" &
    "ontal surfaces draining into streets (driveway and walkway)."
        Me.ChkNoFrontWall.UseVisualStyleBackColor = True
        '
        'FrmAdvAppl_Ub
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1055, 651)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.Name = "FrmAdvAppl_Ub"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customized application methods and mitigation options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GrpComponents.ResumeLayout(False)
        Me.GrpComponents.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblSideway As System.Windows.Forms.Label
    Friend WithEvents LblDriveway As System.Windows.Forms.Label
    Friend WithEvents cbxWalkway As System.Windows.Forms.ComboBox
    Friend WithEvents cbxSidewalk As System.Windows.Forms.ComboBox
    Friend WithEvents cbxDriveway As System.Windows.Forms.ComboBox
    Friend WithEvents txtSidewalk As System.Windows.Forms.TextBox
    Friend WithEvents txtDriveway As System.Windows.Forms.TextBox
    Friend WithEvents txtWalkway As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGarageDoor As System.Windows.Forms.TextBox
    Friend WithEvents txtWall As System.Windows.Forms.TextBox
    Friend WithEvents cbxGarageDoor As System.Windows.Forms.ComboBox
    Friend WithEvents cbxWall As System.Windows.Forms.ComboBox
    Friend WithEvents LblGarageDoor As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbxScenario As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblScenario As System.Windows.Forms.Label
    Friend WithEvents txtInterface As System.Windows.Forms.TextBox
    Friend WithEvents cbxInterface As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents bWalkway As System.Windows.Forms.Button
    Friend WithEvents bFoundation As System.Windows.Forms.Button
    Friend WithEvents bDriveway As System.Windows.Forms.Button
    Friend WithEvents bInterface As System.Windows.Forms.Button
    Friend WithEvents bSidewalk As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPervious As System.Windows.Forms.TextBox
    Friend WithEvents cbxPervious As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GrpComponents As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ChkBuffer As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkNoFrontWall As System.Windows.Forms.CheckBox
End Class
