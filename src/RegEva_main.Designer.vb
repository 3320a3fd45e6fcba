Partial Class RegEva_main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegEva_main))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblParaNote = New System.Windows.Forms.LinkLabel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.dgvScenario = New System.Windows.Forms.DataGridView()
        Me.cbxChemname = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.obxMPattern = New System.Windows.Forms.RadioButton()
        Me.txtHolding = New System.Windows.Forms.TextBox()
        Me.lblHolding = New System.Windows.Forms.Label()
        Me.cbxHPattern = New System.Windows.Forms.ComboBox()
        Me.obxHPattern = New System.Windows.Forms.RadioButton()
        Me.grbRate = New System.Windows.Forms.GroupBox()
        Me.obnUseConc = New System.Windows.Forms.RadioButton()
        Me.txtUseConc = New System.Windows.Forms.TextBox()
        Me.obnUseRate = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMM1stAPP = New System.Windows.Forms.TextBox()
        Me.txtInterval = New System.Windows.Forms.TextBox()
        Me.txtSingleRate = New System.Windows.Forms.TextBox()
        Me.txtDD1stAPP = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtApps = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblAPPS = New System.Windows.Forms.Label()
        Me.btnClearDeg = New System.Windows.Forms.Button()
        Me.btnAddDeg = New System.Windows.Forms.Button()
        Me.lstDeg = New System.Windows.Forms.ListBox()
        Me.chkDegEval = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grpDRIFT = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbxDrift = New System.Windows.Forms.ComboBox()
        Me.txtDRIFT = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAPPEFF = New System.Windows.Forms.TextBox()
        Me.grpReceivingWaterScenario = New System.Windows.Forms.GroupBox()
        Me.btnEditReceivingWater = New System.Windows.Forms.Button()
        Me.cbxReceivingWaterScenario = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cbxRegression = New System.Windows.Forms.ComboBox()
        Me.txtFthr = New System.Windows.Forms.TextBox()
        Me.txtFres = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.chkCoverCrop = New System.Windows.Forms.CheckBox()
        Me.btnEditSedimentBasin = New System.Windows.Forms.Button()
        Me.cbxSedimentBasinScenario = New System.Windows.Forms.ComboBox()
        Me.chkSedimentBasin = New System.Windows.Forms.CheckBox()
        Me.grpVTS = New System.Windows.Forms.GroupBox()
        Me.chkVFSLUO = New System.Windows.Forms.CheckBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.obnVDD = New System.Windows.Forms.RadioButton()
        Me.obnVFSMOD_SWAT = New System.Windows.Forms.RadioButton()
        Me.obnVFSMOD = New System.Windows.Forms.RadioButton()
        Me.txtVFSWidth = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtVFSch = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtVFScon = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkVTS = New System.Windows.Forms.CheckBox()
        Me.txtAgDriftBuffer = New System.Windows.Forms.TextBox()
        Me.chkAgDrift = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkSpatial = New System.Windows.Forms.CheckBox()
        Me.txtKOC_SPME = New System.Windows.Forms.TextBox()
        Me.btnReceivingWater = New System.Windows.Forms.Button()
        Me.chkKOC_SPME = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkModifyPCA = New System.Windows.Forms.CheckBox()
        Me.txtModifyPCA = New System.Windows.Forms.TextBox()
        Me.txtKD = New System.Windows.Forms.TextBox()
        Me.chkKD = New System.Windows.Forms.CheckBox()
        Me.chkVOC = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.grpVolatilization = New System.Windows.Forms.GroupBox()
        Me.txtTarpCutDay = New System.Windows.Forms.TextBox()
        Me.chkTarp = New System.Windows.Forms.CheckBox()
        Me.txtShankDepth = New System.Windows.Forms.TextBox()
        Me.chkShank = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtHEATHenry = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtHENRY = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtDAIR = New System.Windows.Forms.TextBox()
        Me.pgbVFSMOD = New System.Windows.Forms.ProgressBar()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RateCalculatorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.bgwVFSMOD = New System.ComponentModel.BackgroundWorker()
        Me.lblETC = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvScenario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbRate.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpDRIFT.SuspendLayout()
        Me.grpReceivingWaterScenario.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.grpVTS.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grpVolatilization.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblParaNote)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.dgvScenario)
        Me.GroupBox1.Controls.Add(Me.cbxChemname)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(794, 146)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Environmental fate and toxicity data"
        '
        'lblParaNote
        '
        Me.lblParaNote.AutoSize = True
        Me.lblParaNote.Location = New System.Drawing.Point(235, 0)
        Me.lblParaNote.Name = "lblParaNote"
        Me.lblParaNote.Size = New System.Drawing.Size(53, 17)
        Me.lblParaNote.TabIndex = 74
        Me.lblParaNote.TabStop = True
        Me.lblParaNote.Text = "(notes)"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(717, 25)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 28)
        Me.btnSave.TabIndex = 73
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'dgvScenario
        '
        Me.dgvScenario.AllowUserToAddRows = False
        Me.dgvScenario.AllowUserToDeleteRows = False
        Me.dgvScenario.AllowUserToResizeRows = False
        Me.dgvScenario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvScenario.Location = New System.Drawing.Point(7, 56)
        Me.dgvScenario.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvScenario.Name = "dgvScenario"
        Me.dgvScenario.RowHeadersWidth = 51
        Me.dgvScenario.RowTemplate.Height = 24
        Me.dgvScenario.Size = New System.Drawing.Size(773, 79)
        Me.dgvScenario.TabIndex = 49
        '
        'cbxChemname
        '
        Me.cbxChemname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxChemname.FormattingEnabled = True
        Me.cbxChemname.Location = New System.Drawing.Point(174, 25)
        Me.cbxChemname.Name = "cbxChemname"
        Me.cbxChemname.Size = New System.Drawing.Size(340, 24)
        Me.cbxChemname.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select/add a chemical:"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(77, 24)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 28)
        Me.Button2.TabIndex = 60
        Me.Button2.Text = "METadj"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(729, 480)
        Me.btnRun.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(60, 28)
        Me.btnRun.TabIndex = 59
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'obxMPattern
        '
        Me.obxMPattern.AutoSize = True
        Me.obxMPattern.Location = New System.Drawing.Point(15, 109)
        Me.obxMPattern.Name = "obxMPattern"
        Me.obxMPattern.Size = New System.Drawing.Size(164, 21)
        Me.obxMPattern.TabIndex = 2
        Me.obxMPattern.Text = "LOW-risk use pattern"
        Me.obxMPattern.UseVisualStyleBackColor = True
        '
        'txtHolding
        '
        Me.txtHolding.Enabled = False
        Me.txtHolding.Location = New System.Drawing.Point(289, 83)
        Me.txtHolding.Name = "txtHolding"
        Me.txtHolding.Size = New System.Drawing.Size(56, 22)
        Me.txtHolding.TabIndex = 7
        Me.txtHolding.Text = "0"
        '
        'lblHolding
        '
        Me.lblHolding.AutoSize = True
        Me.lblHolding.Enabled = False
        Me.lblHolding.Location = New System.Drawing.Point(32, 84)
        Me.lblHolding.Name = "lblHolding"
        Me.lblHolding.Size = New System.Drawing.Size(220, 17)
        Me.lblHolding.TabIndex = 6
        Me.lblHolding.Text = "(Rice) water-holding period (day):"
        '
        'cbxHPattern
        '
        Me.cbxHPattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxHPattern.FormattingEnabled = True
        Me.cbxHPattern.Location = New System.Drawing.Point(18, 48)
        Me.cbxHPattern.Name = "cbxHPattern"
        Me.cbxHPattern.Size = New System.Drawing.Size(327, 24)
        Me.cbxHPattern.TabIndex = 1
        '
        'obxHPattern
        '
        Me.obxHPattern.AutoSize = True
        Me.obxHPattern.Checked = True
        Me.obxHPattern.Location = New System.Drawing.Point(15, 24)
        Me.obxHPattern.Name = "obxHPattern"
        Me.obxHPattern.Size = New System.Drawing.Size(170, 21)
        Me.obxHPattern.TabIndex = 0
        Me.obxHPattern.TabStop = True
        Me.obxHPattern.Text = "HIGH-risk use pattern:"
        Me.obxHPattern.UseVisualStyleBackColor = True
        '
        'grbRate
        '
        Me.grbRate.Controls.Add(Me.obnUseConc)
        Me.grbRate.Controls.Add(Me.txtUseConc)
        Me.grbRate.Controls.Add(Me.obnUseRate)
        Me.grbRate.Controls.Add(Me.Label11)
        Me.grbRate.Controls.Add(Me.txtMM1stAPP)
        Me.grbRate.Controls.Add(Me.txtInterval)
        Me.grbRate.Controls.Add(Me.txtSingleRate)
        Me.grbRate.Controls.Add(Me.txtDD1stAPP)
        Me.grbRate.Controls.Add(Me.Label3)
        Me.grbRate.Controls.Add(Me.txtApps)
        Me.grbRate.Controls.Add(Me.Label10)
        Me.grbRate.Controls.Add(Me.lblAPPS)
        Me.grbRate.Location = New System.Drawing.Point(366, 13)
        Me.grbRate.Name = "grbRate"
        Me.grbRate.Size = New System.Drawing.Size(413, 167)
        Me.grbRate.TabIndex = 2
        Me.grbRate.TabStop = False
        Me.grbRate.Text = "Application rate and date(s)"
        '
        'obnUseConc
        '
        Me.obnUseConc.AutoSize = True
        Me.obnUseConc.Enabled = False
        Me.obnUseConc.Location = New System.Drawing.Point(16, 51)
        Me.obnUseConc.Name = "obnUseConc"
        Me.obnUseConc.Size = New System.Drawing.Size(293, 21)
        Me.obnUseConc.TabIndex = 9
        Me.obnUseConc.Text = "(aquatic uses) target conc. in water (ppb):"
        Me.obnUseConc.UseVisualStyleBackColor = True
        '
        'txtUseConc
        '
        Me.txtUseConc.Enabled = False
        Me.txtUseConc.Location = New System.Drawing.Point(322, 51)
        Me.txtUseConc.Name = "txtUseConc"
        Me.txtUseConc.Size = New System.Drawing.Size(68, 22)
        Me.txtUseConc.TabIndex = 9
        Me.txtUseConc.Text = "0"
        '
        'obnUseRate
        '
        Me.obnUseRate.AutoSize = True
        Me.obnUseRate.Checked = True
        Me.obnUseRate.Location = New System.Drawing.Point(16, 24)
        Me.obnUseRate.Name = "obnUseRate"
        Me.obnUseRate.Size = New System.Drawing.Size(289, 21)
        Me.obnUseRate.TabIndex = 100
        Me.obnUseRate.TabStop = True
        Me.obnUseRate.Text = "Max. rate of single application (kg[AI]/ha):"
        Me.obnUseRate.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(349, 141)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 17)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "-"
        '
        'txtMM1stAPP
        '
        Me.txtMM1stAPP.Location = New System.Drawing.Point(362, 138)
        Me.txtMM1stAPP.Name = "txtMM1stAPP"
        Me.txtMM1stAPP.Size = New System.Drawing.Size(26, 22)
        Me.txtMM1stAPP.TabIndex = 8
        Me.txtMM1stAPP.Text = "01"
        '
        'txtInterval
        '
        Me.txtInterval.Location = New System.Drawing.Point(322, 79)
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(68, 22)
        Me.txtInterval.TabIndex = 3
        Me.txtInterval.Text = "30"
        '
        'txtSingleRate
        '
        Me.txtSingleRate.Location = New System.Drawing.Point(322, 20)
        Me.txtSingleRate.Name = "txtSingleRate"
        Me.txtSingleRate.Size = New System.Drawing.Size(68, 22)
        Me.txtSingleRate.TabIndex = 1
        Me.txtSingleRate.Text = "0"
        '
        'txtDD1stAPP
        '
        Me.txtDD1stAPP.Location = New System.Drawing.Point(322, 138)
        Me.txtDD1stAPP.Name = "txtDD1stAPP"
        Me.txtDD1stAPP.Size = New System.Drawing.Size(26, 22)
        Me.txtDD1stAPP.TabIndex = 7
        Me.txtDD1stAPP.Text = "01"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(286, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Min. interval (day) between two applications:"
        '
        'txtApps
        '
        Me.txtApps.Location = New System.Drawing.Point(322, 111)
        Me.txtApps.Name = "txtApps"
        Me.txtApps.Size = New System.Drawing.Size(68, 22)
        Me.txtApps.TabIndex = 5
        Me.txtApps.Text = "1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(17, 138)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(238, 17)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Date of the first application (dd-mm):"
        '
        'lblAPPS
        '
        Me.lblAPPS.AutoSize = True
        Me.lblAPPS.Location = New System.Drawing.Point(16, 111)
        Me.lblAPPS.Name = "lblAPPS"
        Me.lblAPPS.Size = New System.Drawing.Size(245, 17)
        Me.lblAPPS.TabIndex = 4
        Me.lblAPPS.Text = "Max. number of applications per year:"
        '
        'btnClearDeg
        '
        Me.btnClearDeg.Location = New System.Drawing.Point(246, 80)
        Me.btnClearDeg.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClearDeg.Name = "btnClearDeg"
        Me.btnClearDeg.Size = New System.Drawing.Size(84, 28)
        Me.btnClearDeg.TabIndex = 68
        Me.btnClearDeg.Text = "Clear"
        Me.btnClearDeg.UseVisualStyleBackColor = True
        '
        'btnAddDeg
        '
        Me.btnAddDeg.Location = New System.Drawing.Point(246, 41)
        Me.btnAddDeg.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAddDeg.Name = "btnAddDeg"
        Me.btnAddDeg.Size = New System.Drawing.Size(84, 28)
        Me.btnAddDeg.TabIndex = 67
        Me.btnAddDeg.Text = "Add"
        Me.btnAddDeg.UseVisualStyleBackColor = True
        '
        'lstDeg
        '
        Me.lstDeg.FormattingEnabled = True
        Me.lstDeg.ItemHeight = 16
        Me.lstDeg.Location = New System.Drawing.Point(21, 41)
        Me.lstDeg.Name = "lstDeg"
        Me.lstDeg.Size = New System.Drawing.Size(219, 132)
        Me.lstDeg.TabIndex = 57
        '
        'chkDegEval
        '
        Me.chkDegEval.AutoSize = True
        Me.chkDegEval.Location = New System.Drawing.Point(21, 15)
        Me.chkDegEval.Name = "chkDegEval"
        Me.chkDegEval.Size = New System.Drawing.Size(250, 21)
        Me.chkDegEval.TabIndex = 59
        Me.chkDegEval.Text = "Model-based degradate evaluation"
        Me.chkDegEval.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.obxMPattern)
        Me.GroupBox3.Controls.Add(Me.txtHolding)
        Me.GroupBox3.Controls.Add(Me.obxHPattern)
        Me.GroupBox3.Controls.Add(Me.lblHolding)
        Me.GroupBox3.Controls.Add(Me.cbxHPattern)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 13)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(354, 133)
        Me.GroupBox3.TabIndex = 62
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Use pattern"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 184)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(794, 289)
        Me.TabControl1.TabIndex = 63
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.grpDRIFT)
        Me.TabPage1.Controls.Add(Me.grpReceivingWaterScenario)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.grbRate)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(786, 260)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Parent AI"
        '
        'grpDRIFT
        '
        Me.grpDRIFT.Controls.Add(Me.Label15)
        Me.grpDRIFT.Controls.Add(Me.cbxDrift)
        Me.grpDRIFT.Controls.Add(Me.txtDRIFT)
        Me.grpDRIFT.Controls.Add(Me.Label4)
        Me.grpDRIFT.Controls.Add(Me.Label7)
        Me.grpDRIFT.Controls.Add(Me.txtAPPEFF)
        Me.grpDRIFT.Location = New System.Drawing.Point(10, 152)
        Me.grpDRIFT.Name = "grpDRIFT"
        Me.grpDRIFT.Size = New System.Drawing.Size(354, 98)
        Me.grpDRIFT.TabIndex = 71
        Me.grpDRIFT.TabStop = False
        Me.grpDRIFT.Text = "Application efficiency and drift fraction"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 31)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(114, 17)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Select an option:"
        '
        'cbxDrift
        '
        Me.cbxDrift.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxDrift.FormattingEnabled = True
        Me.cbxDrift.Items.AddRange(New Object() {"Aerial", "Ground", "Air-blast", "No drift", "User-defined"})
        Me.cbxDrift.Location = New System.Drawing.Point(190, 28)
        Me.cbxDrift.Name = "cbxDrift"
        Me.cbxDrift.Size = New System.Drawing.Size(151, 24)
        Me.cbxDrift.TabIndex = 13
        '
        'txtDRIFT
        '
        Me.txtDRIFT.Location = New System.Drawing.Point(312, 60)
        Me.txtDRIFT.Name = "txtDRIFT"
        Me.txtDRIFT.Size = New System.Drawing.Size(36, 22)
        Me.txtDRIFT.TabIndex = 10
        Me.txtDRIFT.Text = "0.01"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(187, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Spary drift fraction:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Application efficiency:"
        '
        'txtAPPEFF
        '
        Me.txtAPPEFF.Location = New System.Drawing.Point(151, 61)
        Me.txtAPPEFF.Name = "txtAPPEFF"
        Me.txtAPPEFF.Size = New System.Drawing.Size(36, 22)
        Me.txtAPPEFF.TabIndex = 9
        Me.txtAPPEFF.Text = "0.99"
        '
        'grpReceivingWaterScenario
        '
        Me.grpReceivingWaterScenario.Controls.Add(Me.btnEditReceivingWater)
        Me.grpReceivingWaterScenario.Controls.Add(Me.cbxReceivingWaterScenario)
        Me.grpReceivingWaterScenario.Location = New System.Drawing.Point(367, 186)
        Me.grpReceivingWaterScenario.Name = "grpReceivingWaterScenario"
        Me.grpReceivingWaterScenario.Size = New System.Drawing.Size(413, 64)
        Me.grpReceivingWaterScenario.TabIndex = 73
        Me.grpReceivingWaterScenario.TabStop = False
        Me.grpReceivingWaterScenario.Text = "Receiving-water scenario"
        '
        'btnEditReceivingWater
        '
        Me.btnEditReceivingWater.Location = New System.Drawing.Point(346, 24)
        Me.btnEditReceivingWater.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEditReceivingWater.Name = "btnEditReceivingWater"
        Me.btnEditReceivingWater.Size = New System.Drawing.Size(60, 28)
        Me.btnEditReceivingWater.TabIndex = 74
        Me.btnEditReceivingWater.Text = "Edit..."
        Me.btnEditReceivingWater.UseVisualStyleBackColor = True
        '
        'cbxReceivingWaterScenario
        '
        Me.cbxReceivingWaterScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxReceivingWaterScenario.FormattingEnabled = True
        Me.cbxReceivingWaterScenario.Location = New System.Drawing.Point(17, 26)
        Me.cbxReceivingWaterScenario.Name = "cbxReceivingWaterScenario"
        Me.cbxReceivingWaterScenario.Size = New System.Drawing.Size(322, 24)
        Me.cbxReceivingWaterScenario.TabIndex = 8
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.chkDegEval)
        Me.TabPage2.Controls.Add(Me.lstDeg)
        Me.TabPage2.Controls.Add(Me.btnClearDeg)
        Me.TabPage2.Controls.Add(Me.btnAddDeg)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(786, 260)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Degradates"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage3.Controls.Add(Me.cbxRegression)
        Me.TabPage3.Controls.Add(Me.txtFthr)
        Me.TabPage3.Controls.Add(Me.txtFres)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.ComboBox1)
        Me.TabPage3.Controls.Add(Me.CheckBox1)
        Me.TabPage3.Controls.Add(Me.chkCoverCrop)
        Me.TabPage3.Controls.Add(Me.btnEditSedimentBasin)
        Me.TabPage3.Controls.Add(Me.cbxSedimentBasinScenario)
        Me.TabPage3.Controls.Add(Me.chkSedimentBasin)
        Me.TabPage3.Controls.Add(Me.grpVTS)
        Me.TabPage3.Controls.Add(Me.chkVTS)
        Me.TabPage3.Controls.Add(Me.txtAgDriftBuffer)
        Me.TabPage3.Controls.Add(Me.chkAgDrift)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(786, 260)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Mitigation"
        '
        'cbxRegression
        '
        Me.cbxRegression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxRegression.FormattingEnabled = True
        Me.cbxRegression.Items.AddRange(New Object() {"Sabbagh et al. (2009)", "Reichenberger et al. (2019)", "high-Kd >200 (dQ and dE)", "high-Kd >200 (Fph and dE)"})
        Me.cbxRegression.Location = New System.Drawing.Point(500, 65)
        Me.cbxRegression.Name = "cbxRegression"
        Me.cbxRegression.Size = New System.Drawing.Size(273, 24)
        Me.cbxRegression.TabIndex = 85
        '
        'txtFthr
        '
        Me.txtFthr.Location = New System.Drawing.Point(683, 42)
        Me.txtFthr.Name = "txtFthr"
        Me.txtFthr.Size = New System.Drawing.Size(40, 22)
        Me.txtFthr.TabIndex = 83
        Me.txtFthr.Text = "0.4"
        '
        'txtFres
        '
        Me.txtFres.Location = New System.Drawing.Point(683, 11)
        Me.txtFres.Name = "txtFres"
        Me.txtFres.Size = New System.Drawing.Size(40, 22)
        Me.txtFres.TabIndex = 82
        Me.txtFres.Text = "0"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(606, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 17)
        Me.Label17.TabIndex = 81
        Me.Label17.Text = "fthr(0-1)="
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(606, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 17)
        Me.Label16.TabIndex = 80
        Me.Label16.Text = "fres(0-1)="
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(483, 227)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(60, 28)
        Me.Button3.TabIndex = 79
        Me.Button3.Text = "Edit..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"CURES_Pond"})
        Me.ComboBox1.Location = New System.Drawing.Point(154, 230)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(322, 24)
        Me.ComboBox1.TabIndex = 78
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(21, 232)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(127, 21)
        Me.CheckBox1.TabIndex = 77
        Me.CheckBox1.Text = "Sediment basin"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'chkCoverCrop
        '
        Me.chkCoverCrop.AutoSize = True
        Me.chkCoverCrop.Location = New System.Drawing.Point(21, 14)
        Me.chkCoverCrop.Name = "chkCoverCrop"
        Me.chkCoverCrop.Size = New System.Drawing.Size(337, 21)
        Me.chkCoverCrop.TabIndex = 76
        Me.chkCoverCrop.Text = "Cover cropping (Perennial, for trees and grapes)"
        Me.chkCoverCrop.UseVisualStyleBackColor = True
        '
        'btnEditSedimentBasin
        '
        Me.btnEditSedimentBasin.Location = New System.Drawing.Point(567, 260)
        Me.btnEditSedimentBasin.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEditSedimentBasin.Name = "btnEditSedimentBasin"
        Me.btnEditSedimentBasin.Size = New System.Drawing.Size(60, 28)
        Me.btnEditSedimentBasin.TabIndex = 75
        Me.btnEditSedimentBasin.Text = "Edit..."
        Me.btnEditSedimentBasin.UseVisualStyleBackColor = True
        '
        'cbxSedimentBasinScenario
        '
        Me.cbxSedimentBasinScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSedimentBasinScenario.FormattingEnabled = True
        Me.cbxSedimentBasinScenario.Location = New System.Drawing.Point(305, 260)
        Me.cbxSedimentBasinScenario.Name = "cbxSedimentBasinScenario"
        Me.cbxSedimentBasinScenario.Size = New System.Drawing.Size(255, 24)
        Me.cbxSedimentBasinScenario.TabIndex = 64
        '
        'chkSedimentBasin
        '
        Me.chkSedimentBasin.AutoSize = True
        Me.chkSedimentBasin.Location = New System.Drawing.Point(21, 260)
        Me.chkSedimentBasin.Name = "chkSedimentBasin"
        Me.chkSedimentBasin.Size = New System.Drawing.Size(282, 21)
        Me.chkSedimentBasin.TabIndex = 5
        Me.chkSedimentBasin.Text = "Sediment basin, with modeling scenario:"
        Me.chkSedimentBasin.UseVisualStyleBackColor = True
        '
        'grpVTS
        '
        Me.grpVTS.Controls.Add(Me.chkVFSLUO)
        Me.grpVTS.Controls.Add(Me.TextBox4)
        Me.grpVTS.Controls.Add(Me.Label14)
        Me.grpVTS.Controls.Add(Me.TextBox3)
        Me.grpVTS.Controls.Add(Me.Label13)
        Me.grpVTS.Controls.Add(Me.TextBox2)
        Me.grpVTS.Controls.Add(Me.Label5)
        Me.grpVTS.Controls.Add(Me.TextBox1)
        Me.grpVTS.Controls.Add(Me.Label2)
        Me.grpVTS.Controls.Add(Me.obnVDD)
        Me.grpVTS.Controls.Add(Me.obnVFSMOD_SWAT)
        Me.grpVTS.Controls.Add(Me.obnVFSMOD)
        Me.grpVTS.Controls.Add(Me.txtVFSWidth)
        Me.grpVTS.Controls.Add(Me.Label12)
        Me.grpVTS.Controls.Add(Me.txtVFSch)
        Me.grpVTS.Controls.Add(Me.Label9)
        Me.grpVTS.Controls.Add(Me.txtVFScon)
        Me.grpVTS.Controls.Add(Me.Label8)
        Me.grpVTS.Enabled = False
        Me.grpVTS.Location = New System.Drawing.Point(21, 81)
        Me.grpVTS.Name = "grpVTS"
        Me.grpVTS.Size = New System.Drawing.Size(680, 143)
        Me.grpVTS.TabIndex = 4
        Me.grpVTS.TabStop = False
        '
        'chkVFSLUO
        '
        Me.chkVFSLUO.AutoSize = True
        Me.chkVFSLUO.Checked = True
        Me.chkVFSLUO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVFSLUO.Location = New System.Drawing.Point(307, 29)
        Me.chkVFSLUO.Name = "chkVFSLUO"
        Me.chkVFSLUO.Size = New System.Drawing.Size(257, 38)
        Me.chkVFSLUO.TabIndex = 73
        Me.chkVFSLUO.Text = "Luo algorithm for pesticide trapping " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and continous simulati" &
    "on"
        Me.chkVFSLUO.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(546, 70)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(48, 22)
        Me.TextBox4.TabIndex = 72
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(423, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(124, 17)
        Me.Label14.TabIndex = 71
        Me.Label14.Text = "%,   Manning's n ="
        '
        'TextBox3
        '
        Me.TextBox3.Enabled = False
        Me.TextBox3.Location = New System.Drawing.Point(369, 70)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(48, 22)
        Me.TextBox3.TabIndex = 70
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(293, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 17)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = ",    slope="
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.Location = New System.Drawing.Point(441, 120)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(48, 22)
        Me.TextBox2.TabIndex = 68
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(324, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(185, 17)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "side slope (H:V)=              :1"
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(244, 120)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(48, 22)
        Me.TextBox1.TabIndex = 66
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 17)
        Me.Label2.TabIndex = 65
        Me.Label2.Text = "Ditch dimensions: bottom width (ft)="
        '
        'obnVDD
        '
        Me.obnVDD.AutoSize = True
        Me.obnVDD.Location = New System.Drawing.Point(9, 36)
        Me.obnVDD.Name = "obnVDD"
        Me.obnVDD.Size = New System.Drawing.Size(231, 21)
        Me.obnVDD.TabIndex = 64
        Me.obnVDD.Text = "Vegetated drainage ditch (VDD)"
        Me.obnVDD.UseVisualStyleBackColor = True
        '
        'obnVFSMOD_SWAT
        '
        Me.obnVFSMOD_SWAT.AutoSize = True
        Me.obnVFSMOD_SWAT.Location = New System.Drawing.Point(382, 9)
        Me.obnVFSMOD_SWAT.Name = "obnVFSMOD_SWAT"
        Me.obnVFSMOD_SWAT.Size = New System.Drawing.Size(289, 21)
        Me.obnVFSMOD_SWAT.TabIndex = 63
        Me.obnVFSMOD_SWAT.Text = "VFS option 2: meta-modeling of VFSMOD"
        Me.obnVFSMOD_SWAT.UseVisualStyleBackColor = True
        '
        'obnVFSMOD
        '
        Me.obnVFSMOD.AutoSize = True
        Me.obnVFSMOD.Checked = True
        Me.obnVFSMOD.Location = New System.Drawing.Point(9, 9)
        Me.obnVFSMOD.Name = "obnVFSMOD"
        Me.obnVFSMOD.Size = New System.Drawing.Size(345, 21)
        Me.obnVFSMOD.TabIndex = 62
        Me.obnVFSMOD.TabStop = True
        Me.obnVFSMOD.Text = "Vegetative filter strip (VFS), option 1: full VFSMOD"
        Me.obnVFSMOD.UseVisualStyleBackColor = True
        '
        'txtVFSWidth
        '
        Me.txtVFSWidth.Location = New System.Drawing.Point(244, 70)
        Me.txtVFSWidth.Name = "txtVFSWidth"
        Me.txtVFSWidth.Size = New System.Drawing.Size(48, 22)
        Me.txtVFSWidth.TabIndex = 54
        Me.txtVFSWidth.Text = "10"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 70)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(207, 17)
        Me.Label12.TabIndex = 61
        Me.Label12.Text = "Along flow direction: length (ft)="
        '
        'txtVFSch
        '
        Me.txtVFSch.Enabled = False
        Me.txtVFSch.Location = New System.Drawing.Point(441, 95)
        Me.txtVFSch.Name = "txtVFSch"
        Me.txtVFSch.Size = New System.Drawing.Size(48, 22)
        Me.txtVFSch.TabIndex = 58
        Me.txtVFSch.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(298, 95)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(147, 17)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "channelized fraction ="
        '
        'txtVFScon
        '
        Me.txtVFScon.Enabled = False
        Me.txtVFScon.Location = New System.Drawing.Point(244, 95)
        Me.txtVFScon.Name = "txtVFScon"
        Me.txtVFScon.Size = New System.Drawing.Size(48, 22)
        Me.txtVFScon.TabIndex = 56
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 95)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(179, 17)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "Section 2: runoff fraction = "
        '
        'chkVTS
        '
        Me.chkVTS.AutoSize = True
        Me.chkVTS.Location = New System.Drawing.Point(21, 62)
        Me.chkVTS.Name = "chkVTS"
        Me.chkVTS.Size = New System.Drawing.Size(209, 21)
        Me.chkVTS.TabIndex = 3
        Me.chkVTS.Text = "Vegetative treatment system"
        Me.chkVTS.UseVisualStyleBackColor = True
        '
        'txtAgDriftBuffer
        '
        Me.txtAgDriftBuffer.Location = New System.Drawing.Point(444, 37)
        Me.txtAgDriftBuffer.Name = "txtAgDriftBuffer"
        Me.txtAgDriftBuffer.Size = New System.Drawing.Size(48, 22)
        Me.txtAgDriftBuffer.TabIndex = 1
        '
        'chkAgDrift
        '
        Me.chkAgDrift.AutoSize = True
        Me.chkAgDrift.Location = New System.Drawing.Point(21, 37)
        Me.chkAgDrift.Name = "chkAgDrift"
        Me.chkAgDrift.Size = New System.Drawing.Size(417, 21)
        Me.chkAgDrift.TabIndex = 0
        Me.chkAgDrift.Text = "Spray drift fraction (Tier I, aerial, agriculture), with buffer (ft) ="
        Me.chkAgDrift.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage4.Controls.Add(Me.GroupBox2)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.chkVOC)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.grpVolatilization)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(786, 260)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Advanced options"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.chkSpatial)
        Me.GroupBox2.Controls.Add(Me.txtKOC_SPME)
        Me.GroupBox2.Controls.Add(Me.btnReceivingWater)
        Me.GroupBox2.Controls.Add(Me.chkKOC_SPME)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Location = New System.Drawing.Point(393, 160)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(380, 100)
        Me.GroupBox2.TabIndex = 85
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Hidden options"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(145, 24)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 28)
        Me.Button1.TabIndex = 75
        Me.Button1.Text = "Apps"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkSpatial
        '
        Me.chkSpatial.AutoSize = True
        Me.chkSpatial.Location = New System.Drawing.Point(256, 23)
        Me.chkSpatial.Name = "chkSpatial"
        Me.chkSpatial.Size = New System.Drawing.Size(73, 21)
        Me.chkSpatial.TabIndex = 75
        Me.chkSpatial.Text = "Spatial"
        Me.chkSpatial.UseVisualStyleBackColor = True
        '
        'txtKOC_SPME
        '
        Me.txtKOC_SPME.Location = New System.Drawing.Point(277, 58)
        Me.txtKOC_SPME.Name = "txtKOC_SPME"
        Me.txtKOC_SPME.Size = New System.Drawing.Size(100, 22)
        Me.txtKOC_SPME.TabIndex = 72
        '
        'btnReceivingWater
        '
        Me.btnReceivingWater.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnReceivingWater.Location = New System.Drawing.Point(9, 22)
        Me.btnReceivingWater.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReceivingWater.Name = "btnReceivingWater"
        Me.btnReceivingWater.Size = New System.Drawing.Size(60, 28)
        Me.btnReceivingWater.TabIndex = 67
        Me.btnReceivingWater.Text = "RevW"
        Me.btnReceivingWater.UseVisualStyleBackColor = False
        '
        'chkKOC_SPME
        '
        Me.chkKOC_SPME.AutoSize = True
        Me.chkKOC_SPME.Location = New System.Drawing.Point(9, 57)
        Me.chkKOC_SPME.Name = "chkKOC_SPME"
        Me.chkKOC_SPME.Size = New System.Drawing.Size(221, 21)
        Me.chkKOC_SPME.TabIndex = 71
        Me.chkKOC_SPME.Text = "SPME KOC for receiving water"
        Me.chkKOC_SPME.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkModifyPCA)
        Me.GroupBox5.Controls.Add(Me.txtModifyPCA)
        Me.GroupBox5.Controls.Add(Me.txtKD)
        Me.GroupBox5.Controls.Add(Me.chkKD)
        Me.GroupBox5.Location = New System.Drawing.Point(396, 49)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(380, 100)
        Me.GroupBox5.TabIndex = 77
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Other options"
        '
        'chkModifyPCA
        '
        Me.chkModifyPCA.AutoSize = True
        Me.chkModifyPCA.Location = New System.Drawing.Point(6, 48)
        Me.chkModifyPCA.Name = "chkModifyPCA"
        Me.chkModifyPCA.Size = New System.Drawing.Size(214, 21)
        Me.chkModifyPCA.TabIndex = 84
        Me.chkModifyPCA.Text = "Fraction of treated area (0-1)"
        Me.chkModifyPCA.UseVisualStyleBackColor = True
        '
        'txtModifyPCA
        '
        Me.txtModifyPCA.Enabled = False
        Me.txtModifyPCA.Location = New System.Drawing.Point(274, 48)
        Me.txtModifyPCA.Name = "txtModifyPCA"
        Me.txtModifyPCA.Size = New System.Drawing.Size(100, 22)
        Me.txtModifyPCA.TabIndex = 84
        Me.txtModifyPCA.Text = "1"
        '
        'txtKD
        '
        Me.txtKD.Enabled = False
        Me.txtKD.Location = New System.Drawing.Point(274, 21)
        Me.txtKD.Name = "txtKD"
        Me.txtKD.Size = New System.Drawing.Size(100, 22)
        Me.txtKD.TabIndex = 83
        Me.txtKD.Text = "501,15849"
        '
        'chkKD
        '
        Me.chkKD.AutoSize = True
        Me.chkKD.Location = New System.Drawing.Point(6, 21)
        Me.chkKD.Name = "chkKD"
        Me.chkKD.Size = New System.Drawing.Size(268, 21)
        Me.chkKD.TabIndex = 68
        Me.chkKD.Text = "User-specified KD values (land,water)"
        Me.chkKD.UseVisualStyleBackColor = True
        '
        'chkVOC
        '
        Me.chkVOC.AutoSize = True
        Me.chkVOC.Location = New System.Drawing.Point(17, 40)
        Me.chkVOC.Name = "chkVOC"
        Me.chkVOC.Size = New System.Drawing.Size(285, 21)
        Me.chkVOC.TabIndex = 83
        Me.chkVOC.Text = "Additional inputs for a volatile compound"
        Me.chkVOC.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label21.Location = New System.Drawing.Point(7, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(457, 17)
        Me.Label21.TabIndex = 82
        Me.Label21.Text = "Note: the following chemical properties are only applied to the parent AI"
        '
        'grpVolatilization
        '
        Me.grpVolatilization.Controls.Add(Me.txtTarpCutDay)
        Me.grpVolatilization.Controls.Add(Me.chkTarp)
        Me.grpVolatilization.Controls.Add(Me.txtShankDepth)
        Me.grpVolatilization.Controls.Add(Me.chkShank)
        Me.grpVolatilization.Controls.Add(Me.Label20)
        Me.grpVolatilization.Controls.Add(Me.txtHEATHenry)
        Me.grpVolatilization.Controls.Add(Me.Label18)
        Me.grpVolatilization.Controls.Add(Me.txtHENRY)
        Me.grpVolatilization.Controls.Add(Me.Label19)
        Me.grpVolatilization.Controls.Add(Me.txtDAIR)
        Me.grpVolatilization.Enabled = False
        Me.grpVolatilization.Location = New System.Drawing.Point(10, 49)
        Me.grpVolatilization.Name = "grpVolatilization"
        Me.grpVolatilization.Size = New System.Drawing.Size(380, 155)
        Me.grpVolatilization.TabIndex = 75
        Me.grpVolatilization.TabStop = False
        '
        'txtTarpCutDay
        '
        Me.txtTarpCutDay.Enabled = False
        Me.txtTarpCutDay.Location = New System.Drawing.Point(290, 120)
        Me.txtTarpCutDay.Name = "txtTarpCutDay"
        Me.txtTarpCutDay.Size = New System.Drawing.Size(68, 22)
        Me.txtTarpCutDay.TabIndex = 85
        '
        'chkTarp
        '
        Me.chkTarp.AutoSize = True
        Me.chkTarp.Enabled = False
        Me.chkTarp.Location = New System.Drawing.Point(20, 120)
        Me.chkTarp.Name = "chkTarp"
        Me.chkTarp.Size = New System.Drawing.Size(213, 21)
        Me.chkTarp.TabIndex = 84
        Me.chkTarp.Text = "Tarp with a cutting time (day)"
        Me.chkTarp.UseVisualStyleBackColor = True
        '
        'txtShankDepth
        '
        Me.txtShankDepth.Location = New System.Drawing.Point(290, 96)
        Me.txtShankDepth.Name = "txtShankDepth"
        Me.txtShankDepth.Size = New System.Drawing.Size(68, 22)
        Me.txtShankDepth.TabIndex = 83
        '
        'chkShank
        '
        Me.chkShank.AutoSize = True
        Me.chkShank.Location = New System.Drawing.Point(20, 96)
        Me.chkShank.Name = "chkShank"
        Me.chkShank.Size = New System.Drawing.Size(252, 21)
        Me.chkShank.TabIndex = 82
        Me.chkShank.Text = "Broadcase shank injection at (inch)"
        Me.chkShank.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(20, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(241, 17)
        Me.Label20.TabIndex = 81
        Me.Label20.Text = "Henry’s law constant (dimensionless)"
        '
        'txtHEATHenry
        '
        Me.txtHEATHenry.Location = New System.Drawing.Point(290, 72)
        Me.txtHEATHenry.Name = "txtHEATHenry"
        Me.txtHEATHenry.Size = New System.Drawing.Size(68, 22)
        Me.txtHEATHenry.TabIndex = 77
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(20, 72)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(143, 17)
        Me.Label18.TabIndex = 76
        Me.Label18.Text = "Heat of Henry (J/mol)"
        '
        'txtHENRY
        '
        Me.txtHENRY.Location = New System.Drawing.Point(290, 24)
        Me.txtHENRY.Name = "txtHENRY"
        Me.txtHENRY.Size = New System.Drawing.Size(68, 22)
        Me.txtHENRY.TabIndex = 80
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(20, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(217, 17)
        Me.Label19.TabIndex = 78
        Me.Label19.Text = "Air diffusion coefficient (cm2/day)"
        '
        'txtDAIR
        '
        Me.txtDAIR.Location = New System.Drawing.Point(290, 48)
        Me.txtDAIR.Name = "txtDAIR"
        Me.txtDAIR.Size = New System.Drawing.Size(68, 22)
        Me.txtDAIR.TabIndex = 79
        '
        'pgbVFSMOD
        '
        Me.pgbVFSMOD.Location = New System.Drawing.Point(19, 485)
        Me.pgbVFSMOD.Name = "pgbVFSMOD"
        Me.pgbVFSMOD.Size = New System.Drawing.Size(316, 23)
        Me.pgbVFSMOD.TabIndex = 73
        Me.pgbVFSMOD.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(810, 28)
        Me.MenuStrip1.TabIndex = 65
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripMenuItem, Me.LoadToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(161, 26)
        Me.SaveToolStripMenuItem.Text = "Save Inputs"
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.Size = New System.Drawing.Size(161, 26)
        Me.LoadToolStripMenuItem.Text = "Load Inputs"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(158, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(161, 26)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RateCalculatorToolStripMenuItem1, Me.menuUpdate, Me.ViewHelpToolStripMenuItem, Me.ToolStripSeparator2, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'RateCalculatorToolStripMenuItem1
        '
        Me.RateCalculatorToolStripMenuItem1.Name = "RateCalculatorToolStripMenuItem1"
        Me.RateCalculatorToolStripMenuItem1.Size = New System.Drawing.Size(203, 26)
        Me.RateCalculatorToolStripMenuItem1.Text = "Rate Calculator"
        '
        'menuUpdate
        '
        Me.menuUpdate.Name = "menuUpdate"
        Me.menuUpdate.Size = New System.Drawing.Size(203, 26)
        Me.menuUpdate.Text = "Check for updates"
        '
        'ViewHelpToolStripMenuItem
        '
        Me.ViewHelpToolStripMenuItem.Name = "ViewHelpToolStripMenuItem"
        Me.ViewHelpToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.ViewHelpToolStripMenuItem.Text = "View Help"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(200, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'lblETC
        '
        Me.lblETC.AutoSize = True
        Me.lblETC.Location = New System.Drawing.Point(341, 489)
        Me.lblETC.Name = "lblETC"
        Me.lblETC.Size = New System.Drawing.Size(43, 17)
        Me.lblETC.TabIndex = 74
        Me.lblETC.Text = "ETC="
        Me.lblETC.Visible = False
        '
        'RegEva_main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(810, 517)
        Me.Controls.Add(Me.lblETC)
        Me.Controls.Add(Me.pgbVFSMOD)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(2000, 669)
        Me.Name = "RegEva_main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvScenario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbRate.ResumeLayout(False)
        Me.grbRate.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grpDRIFT.ResumeLayout(False)
        Me.grpDRIFT.PerformLayout()
        Me.grpReceivingWaterScenario.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.grpVTS.ResumeLayout(False)
        Me.grpVTS.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.grpVolatilization.ResumeLayout(False)
        Me.grpVolatilization.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
