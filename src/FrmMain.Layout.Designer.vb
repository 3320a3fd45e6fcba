Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.BtnRunOnly = New System.Windows.Forms.Button()
        Me.ChkShowMitigation = New System.Windows.Forms.CheckBox()
        Me.pgbVFSMOD = New System.Windows.Forms.ProgressBar()
        Me.lblETC = New System.Windows.Forms.Label()
        Me.tpgChemistry = New System.Windows.Forms.TabPage()
        Me.tpgApplication = New System.Windows.Forms.TabPage()
        Me.tpgAg = New System.Windows.Forms.TabPage()
        Me.tpgRice = New System.Windows.Forms.TabPage()
        Me.tpgUrban = New System.Windows.Forms.TabPage()
        Me.tpgWatershed = New System.Windows.Forms.TabPage()
        Me.tpgMitigation = New System.Windows.Forms.TabPage()
        Me.tpgPlot = New System.Windows.Forms.TabPage()
        Me.tpgDevOptions = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxChemname = New System.Windows.Forms.ComboBox()
        Me.lblParaNote = New System.Windows.Forms.LinkLabel()
        Me.DgvInputs = New System.Windows.Forms.DataGridView()
        Me.BtnSaveChemical = New System.Windows.Forms.Button()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.chkDegEval = New System.Windows.Forms.CheckBox()
        Me.lstDeg = New System.Windows.Forms.ListBox()
        Me.btnAddDeg = New System.Windows.Forms.Button()
        Me.btnClearDeg = New System.Windows.Forms.Button()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TxtSMILES = New System.Windows.Forms.TextBox()
        Me.LblLinkSMILES = New System.Windows.Forms.LinkLabel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TxtHENRY = New System.Windows.Forms.TextBox()
        Me.BtnHENRY = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TxtHEATHenry = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.TxtDENSITY = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtLogKow = New System.Windows.Forms.TextBox()
        Me.grpUsePattern = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbxHPattern = New System.Windows.Forms.ComboBox()
        Me.ChkConEval = New System.Windows.Forms.CheckBox()
        Me.ChkSCNdwv4 = New System.Windows.Forms.CheckBox()
        Me.BtnSiteCode = New System.Windows.Forms.Button()
        Me.lblHolding = New System.Windows.Forms.Label()
        Me.txtHolding = New System.Windows.Forms.TextBox()
        Me.grpReceivingWaterScenario = New System.Windows.Forms.GroupBox()
        Me.ObnWaterbody_Custom = New System.Windows.Forms.RadioButton()
        Me.cbxReceivingWaterScenario = New System.Windows.Forms.ComboBox()
        Me.btnEditReceivingWater = New System.Windows.Forms.Button()
        Me.ObnWaterbody_ERA = New System.Windows.Forms.RadioButton()
        Me.ObnWaterbody_DWA = New System.Windows.Forms.RadioButton()
        Me.TclApplication = New System.Windows.Forms.TabControl()
        Me.tpgHighrisk = New System.Windows.Forms.TabPage()
        Me.tpgDtD = New System.Windows.Forms.TabPage()
        Me.grpRATE = New System.Windows.Forms.GroupBox()
        Me.obnUseRate = New System.Windows.Forms.RadioButton()
        Me.txtSingleRate = New System.Windows.Forms.TextBox()
        Me.BtnRateCalc = New System.Windows.Forms.Button()
        Me.obnUseConc = New System.Windows.Forms.RadioButton()
        Me.txtUseConc = New System.Windows.Forms.TextBox()
        Me.lblAPPS = New System.Windows.Forms.Label()
        Me.txtApps = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtInterval = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDD1stAPP = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMM1stAPP = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbxDrift = New System.Windows.Forms.ComboBox()
        Me.BtnDrift_Calculate = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAPPEFF = New System.Windows.Forms.TextBox()
        Me.LlbAPPEFF = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDRIFT = New System.Windows.Forms.TextBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.CbxUsePattern_DtD = New System.Windows.Forms.ComboBox()
        Me.LblHelp_DtD = New System.Windows.Forms.LinkLabel()
        Me.LblLabelRate_DtD = New System.Windows.Forms.Label()
        Me.TxtLabelRate_DtD = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.TxtInterval_DtD = New System.Windows.Forms.TextBox()
        Me.ChkDtD_RTU = New System.Windows.Forms.CheckBox()
        Me.TxtDtD_RTUmass = New System.Windows.Forms.TextBox()
        Me.ChkDefault_DtD = New System.Windows.Forms.CheckBox()
        Me.GrpDefault_DtD = New System.Windows.Forms.GroupBox()
        Me.LblUseArea = New System.Windows.Forms.Label()
        Me.TxtUseArea_DtD = New System.Windows.Forms.TextBox()
        Me.LblSubjectPerCapita = New System.Windows.Forms.Label()
        Me.TxtSubCap_DtD = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TxtWashoff_DtD = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblPOTW_f1 = New System.Windows.Forms.Label()
        Me.txtf1_DtD = New System.Windows.Forms.TextBox()
        Me.lblPOTW_W = New System.Windows.Forms.Label()
        Me.txtW_DtD = New System.Windows.Forms.TextBox()
        Me.lblPOTW_SS = New System.Windows.Forms.Label()
        Me.txtSS_DtD = New System.Windows.Forms.TextBox()
        Me.lblPOTW_f3 = New System.Windows.Forms.Label()
        Me.txtf3_DtD = New System.Windows.Forms.TextBox()
        Me.Chkf3_DtD = New System.Windows.Forms.CheckBox()
        Me.LblDtD_f2QA = New System.Windows.Forms.LinkLabel()
        Me.lblPOTW_CR = New System.Windows.Forms.Label()
        Me.TxtCR_DtD = New System.Windows.Forms.TextBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.ObnPWC200 = New System.Windows.Forms.RadioButton()
        Me.ObnPWC152 = New System.Windows.Forms.RadioButton()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.obnSimpleApplication = New System.Windows.Forms.RadioButton()
        Me.ObnAdvAppl_Ag = New System.Windows.Forms.RadioButton()
        Me.TclAgMethod = New System.Windows.Forms.TabControl()
        Me.TpgAgMethodSimple = New System.Windows.Forms.TabPage()
        Me.TpgAgMethodComplex = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.CbxCAM2 = New System.Windows.Forms.ComboBox()
        Me.LblCAM = New System.Windows.Forms.LinkLabel()
        Me.LblDEPI = New System.Windows.Forms.Label()
        Me.txtDEPI = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TxtApps2 = New System.Windows.Forms.TextBox()
        Me.btnApps = New System.Windows.Forms.Button()
        Me.dgvApps = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkPRZMdefault = New System.Windows.Forms.CheckBox()
        Me.grpPRZMinputs = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtFEXTRC = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtPLVKRT = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtPLDKRT = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtUPTKF = New System.Windows.Forms.TextBox()
        Me.GrpBMP4Ag = New System.Windows.Forms.GroupBox()
        Me.ChkAppTiming = New System.Windows.Forms.CheckBox()
        Me.TxtRainWindow = New System.Windows.Forms.TextBox()
        Me.chkRunoffRestriction = New System.Windows.Forms.CheckBox()
        Me.ChkPRZM5Badjust_for_rain = New System.Windows.Forms.CheckBox()
        Me.Chk2CropCycle = New System.Windows.Forms.CheckBox()
        Me.Txt2CropCycle = New System.Windows.Forms.TextBox()
        Me.chkUseInterval_YEAR = New System.Windows.Forms.CheckBox()
        Me.txtUseInterval_YEAR = New System.Windows.Forms.TextBox()
        Me.chkModifyPTA = New System.Windows.Forms.CheckBox()
        Me.txtModifyPTA = New System.Windows.Forms.TextBox()
        Me.chkCoverCrop = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.LblRiceData = New System.Windows.Forms.Label()
        Me.chkCArice = New System.Windows.Forms.CheckBox()
        Me.GrpRiceCalendar = New System.Windows.Forms.GroupBox()
        Me.tlp_Flood = New System.Windows.Forms.TableLayoutPanel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtMMflood = New System.Windows.Forms.TextBox()
        Me.txtDDflood = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.txtMMseed = New System.Windows.Forms.TextBox()
        Me.txtDDseed = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtMMemerg = New System.Windows.Forms.TextBox()
        Me.txtDDemerg = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtMMmature = New System.Windows.Forms.TextBox()
        Me.txtDDmature = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.txtMMharvest = New System.Windows.Forms.TextBox()
        Me.txtDDharvest = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtMMdrain = New System.Windows.Forms.TextBox()
        Me.txtDDdrain = New System.Windows.Forms.TextBox()
        Me.PanRice = New System.Windows.Forms.Panel()
        Me.ChkRiceDepth1 = New System.Windows.Forms.CheckBox()
        Me.txtRiceDepth1 = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtRiceDepth2 = New System.Windows.Forms.TextBox()
        Me.GrpRiceAppOptions = New System.Windows.Forms.GroupBox()
        Me.ChkRiceSeed = New System.Windows.Forms.CheckBox()
        Me.PanRiceSeed = New System.Windows.Forms.Panel()
        Me.ObnDrySeeding = New System.Windows.Forms.RadioButton()
        Me.ObnWaterSeeding = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.CbxRiceDrift = New System.Windows.Forms.ComboBox()
        Me.TxtRiceDrift = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.obnResidential = New System.Windows.Forms.RadioButton()
        Me.obnCommericalIndustrial = New System.Windows.Forms.RadioButton()
        Me.ChkGranular = New System.Windows.Forms.CheckBox()
        Me.ChkDry = New System.Windows.Forms.CheckBox()
        Me.chkAppExtent = New System.Windows.Forms.CheckBox()
        Me.ChkRTU = New System.Windows.Forms.CheckBox()
        Me.TxtRTUmass = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.cbxApplicationMethod = New System.Windows.Forms.ComboBox()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.LblWidth = New System.Windows.Forms.Label()
        Me.txtWGround = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtWWall = New System.Windows.Forms.TextBox()
        Me.GrpUrbanFs = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtf1t = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtf2t = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtf3t = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtf4t = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtftIMPby = New System.Windows.Forms.TextBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.chkKdIMP = New System.Windows.Forms.CheckBox()
        Me.txtKdIMP = New System.Windows.Forms.TextBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.chkKD = New System.Windows.Forms.CheckBox()
        Me.txtKD = New System.Windows.Forms.TextBox()
        Me.ChkBLM = New System.Windows.Forms.CheckBox()
        Me.chkSpatial = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cbxSedimentBasinScenario = New System.Windows.Forms.ComboBox()
        Me.BtnEditSedimentBasin = New System.Windows.Forms.Button()
        Me.ChkSDB = New System.Windows.Forms.CheckBox()
        Me.GrpSDB = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtSDBdepth = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TxtSDBRatio = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.CbxSDBMod = New System.Windows.Forms.ComboBox()
        Me.ChkSOLlimit = New System.Windows.Forms.CheckBox()
        Me.chkVFS = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.obnVFS = New System.Windows.Forms.RadioButton()
        Me.obnVDD = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtVL = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtVFScon = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtVFSch = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFres = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFthr = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cbxRegression = New System.Windows.Forms.ComboBox()
        Me.ChkVfsmodQuickRun = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWB = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtchside = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtSLP = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMNGN = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LblSTAT = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtEEC00 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtEEC01 = New System.Windows.Forms.TextBox()
        Me.ChkShowLegend = New System.Windows.Forms.CheckBox()
        Me.ChkChronic = New System.Windows.Forms.CheckBox()
        Me.GrpChronic = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TxtToxC_water = New System.Windows.Forms.TextBox()
        Me.txtMA_water = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TxtToxC_benthic = New System.Windows.Forms.TextBox()
        Me.txtMA_benthic = New System.Windows.Forms.TextBox()
        Me.CbxTOXCSED_Unit = New System.Windows.Forms.ComboBox()
        Me.BtnPlot_Update = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BtnOpenChannel = New System.Windows.Forms.Button()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuSavePWC200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSaveSWI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuImportAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuInputLib = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDeleteChemical = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuModel4EEC = New System.Windows.Forms.ToolStripMenuItem()
        Me.RateCalculatorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBLM = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuViewVFSsum = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDevOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tpgChemistry.SuspendLayout()
        Me.tpgApplication.SuspendLayout()
        Me.tpgAg.SuspendLayout()
        Me.tpgRice.SuspendLayout()
        Me.tpgUrban.SuspendLayout()
        Me.tpgWatershed.SuspendLayout()
        Me.tpgMitigation.SuspendLayout()
        Me.tpgPlot.SuspendLayout()
        Me.tpgDevOptions.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.grpUsePattern.SuspendLayout()
        Me.grpReceivingWaterScenario.SuspendLayout()
        Me.TclApplication.SuspendLayout()
        Me.tpgHighrisk.SuspendLayout()
        Me.tpgDtD.SuspendLayout()
        Me.grpRATE.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GrpDefault_DtD.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TclAgMethod.SuspendLayout()
        Me.TpgAgMethodSimple.SuspendLayout()
        Me.TpgAgMethodComplex.SuspendLayout()
        Me.grpPRZMinputs.SuspendLayout()
        Me.GrpBMP4Ag.SuspendLayout()
        Me.GrpRiceCalendar.SuspendLayout()
        Me.tlp_Flood.SuspendLayout()
        Me.PanRice.SuspendLayout()
        Me.GrpRiceAppOptions.SuspendLayout()
        Me.PanRiceSeed.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GrpUrbanFs.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GrpSDB.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GrpChronic.SuspendLayout()
        CType(Me.DgvInputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvApps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.MenuModel4EEC, Me.RateCalculatorToolStripMenuItem1, Me.MenuSeed, Me.MenuBLM, Me.MenuViewVFSsum, Me.MenuDevOptions, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1184, 24)
        '
        'TreeView1
        '
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Chemistry"), New System.Windows.Forms.TreeNode("Application"), New System.Windows.Forms.TreeNode("Agriculture"), New System.Windows.Forms.TreeNode("Rice"), New System.Windows.Forms.TreeNode("Urban"), New System.Windows.Forms.TreeNode("Watershed"), New System.Windows.Forms.TreeNode("Plot")})
        Me.TreeView1.Location = New System.Drawing.Point(8, 32)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(150, 610)
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.tpgChemistry)
        Me.TabControl2.Controls.Add(Me.tpgApplication)
        Me.TabControl2.Controls.Add(Me.tpgAg)
        Me.TabControl2.Controls.Add(Me.tpgRice)
        Me.TabControl2.Controls.Add(Me.tpgUrban)
        Me.TabControl2.Controls.Add(Me.tpgWatershed)
        Me.TabControl2.Controls.Add(Me.tpgMitigation)
        Me.TabControl2.Controls.Add(Me.tpgPlot)
        Me.TabControl2.Controls.Add(Me.tpgDevOptions)
        Me.TabControl2.Location = New System.Drawing.Point(165, 32)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Size = New System.Drawing.Size(1010, 610)
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(165, 650)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(90, 28)
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'BtnRunOnly
        '
        Me.BtnRunOnly.Location = New System.Drawing.Point(261, 650)
        Me.BtnRunOnly.Name = "BtnRunOnly"
        Me.BtnRunOnly.Size = New System.Drawing.Size(130, 28)
        Me.BtnRunOnly.Text = "Run models only"
        Me.BtnRunOnly.UseVisualStyleBackColor = True
        '
        'ChkShowMitigation
        '
        Me.ChkShowMitigation.Location = New System.Drawing.Point(400, 655)
        Me.ChkShowMitigation.Name = "ChkShowMitigation"
        Me.ChkShowMitigation.Size = New System.Drawing.Size(160, 17)
        Me.ChkShowMitigation.Text = "Show mitigation options"
        Me.ChkShowMitigation.AutoSize = True
        '
        'pgbVFSMOD
        '
        Me.pgbVFSMOD.Location = New System.Drawing.Point(580, 652)
        Me.pgbVFSMOD.Name = "pgbVFSMOD"
        Me.pgbVFSMOD.Size = New System.Drawing.Size(300, 23)
        Me.pgbVFSMOD.Visible = False
        '
        'lblETC
        '
        Me.lblETC.Location = New System.Drawing.Point(890, 657)
        Me.lblETC.Name = "lblETC"
        Me.lblETC.Size = New System.Drawing.Size(120, 13)
        Me.lblETC.Text = "ETC="
        Me.lblETC.AutoSize = True
        Me.lblETC.Visible = False
        '
        'tpgChemistry
        '
        Me.tpgChemistry.Controls.Add(Me.GroupBox1)
        Me.tpgChemistry.Controls.Add(Me.GroupBox18)
        Me.tpgChemistry.Controls.Add(Me.GroupBox16)
        Me.tpgChemistry.Location = New System.Drawing.Point(4, 22)
        Me.tpgChemistry.Name = "tpgChemistry"
        Me.tpgChemistry.Size = New System.Drawing.Size(1002, 584)
        Me.tpgChemistry.Text = "Chemistry"
        Me.tpgChemistry.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgChemistry.UseVisualStyleBackColor = True
        '
        'tpgApplication
        '
        Me.tpgApplication.Controls.Add(Me.grpUsePattern)
        Me.tpgApplication.Controls.Add(Me.grpReceivingWaterScenario)
        Me.tpgApplication.Controls.Add(Me.TclApplication)
        Me.tpgApplication.Controls.Add(Me.GroupBox12)
        Me.tpgApplication.Location = New System.Drawing.Point(4, 22)
        Me.tpgApplication.Name = "tpgApplication"
        Me.tpgApplication.Size = New System.Drawing.Size(1002, 584)
        Me.tpgApplication.Text = "Application"
        Me.tpgApplication.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgApplication.UseVisualStyleBackColor = True
        '
        'tpgAg
        '
        Me.tpgAg.Controls.Add(Me.GroupBox13)
        Me.tpgAg.Controls.Add(Me.TclAgMethod)
        Me.tpgAg.Controls.Add(Me.chkPRZMdefault)
        Me.tpgAg.Controls.Add(Me.grpPRZMinputs)
        Me.tpgAg.Controls.Add(Me.GrpBMP4Ag)
        Me.tpgAg.Location = New System.Drawing.Point(4, 22)
        Me.tpgAg.Name = "tpgAg"
        Me.tpgAg.Size = New System.Drawing.Size(1002, 584)
        Me.tpgAg.Text = "Agriculture"
        Me.tpgAg.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAg.UseVisualStyleBackColor = True
        '
        'tpgRice
        '
        Me.tpgRice.Controls.Add(Me.LblRiceData)
        Me.tpgRice.Controls.Add(Me.chkCArice)
        Me.tpgRice.Controls.Add(Me.GrpRiceCalendar)
        Me.tpgRice.Controls.Add(Me.PanRice)
        Me.tpgRice.Controls.Add(Me.GrpRiceAppOptions)
        Me.tpgRice.Controls.Add(Me.GroupBox7)
        Me.tpgRice.Location = New System.Drawing.Point(4, 22)
        Me.tpgRice.Name = "tpgRice"
        Me.tpgRice.Size = New System.Drawing.Size(1002, 584)
        Me.tpgRice.Text = "Rice"
        Me.tpgRice.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgRice.UseVisualStyleBackColor = True
        '
        'tpgUrban
        '
        Me.tpgUrban.Controls.Add(Me.GroupBox8)
        Me.tpgUrban.Controls.Add(Me.GroupBox10)
        Me.tpgUrban.Controls.Add(Me.GrpUrbanFs)
        Me.tpgUrban.Controls.Add(Me.GroupBox14)
        Me.tpgUrban.Location = New System.Drawing.Point(4, 22)
        Me.tpgUrban.Name = "tpgUrban"
        Me.tpgUrban.Size = New System.Drawing.Size(1002, 584)
        Me.tpgUrban.Text = "Urban"
        Me.tpgUrban.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgUrban.UseVisualStyleBackColor = True
        '
        'tpgWatershed
        '
        Me.tpgWatershed.Controls.Add(Me.GroupBox15)
        Me.tpgWatershed.Controls.Add(Me.GroupBox6)
        Me.tpgWatershed.Location = New System.Drawing.Point(4, 22)
        Me.tpgWatershed.Name = "tpgWatershed"
        Me.tpgWatershed.Size = New System.Drawing.Size(1002, 584)
        Me.tpgWatershed.Text = "Watershed"
        Me.tpgWatershed.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgWatershed.UseVisualStyleBackColor = True
        '
        'tpgMitigation
        '
        Me.tpgMitigation.Controls.Add(Me.chkVFS)
        Me.tpgMitigation.Controls.Add(Me.GroupBox2)
        Me.tpgMitigation.Controls.Add(Me.GroupBox3)
        Me.tpgMitigation.Location = New System.Drawing.Point(4, 22)
        Me.tpgMitigation.Name = "tpgMitigation"
        Me.tpgMitigation.Size = New System.Drawing.Size(1002, 584)
        Me.tpgMitigation.Text = "Mitigation"
        Me.tpgMitigation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgMitigation.UseVisualStyleBackColor = True
        '
        'tpgPlot
        '
        Me.tpgPlot.Controls.Add(Me.Chart1)
        Me.tpgPlot.Controls.Add(Me.GroupBox4)
        Me.tpgPlot.Controls.Add(Me.ChkChronic)
        Me.tpgPlot.Controls.Add(Me.GrpChronic)
        Me.tpgPlot.Location = New System.Drawing.Point(4, 22)
        Me.tpgPlot.Name = "tpgPlot"
        Me.tpgPlot.Size = New System.Drawing.Size(1002, 584)
        Me.tpgPlot.Text = "Plot"
        Me.tpgPlot.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgPlot.UseVisualStyleBackColor = True
        '
        'tpgDevOptions
        '
        Me.tpgDevOptions.Controls.Add(Me.Button2)
        Me.tpgDevOptions.Controls.Add(Me.BtnOpenChannel)
        Me.tpgDevOptions.Location = New System.Drawing.Point(4, 22)
        Me.tpgDevOptions.Name = "tpgDevOptions"
        Me.tpgDevOptions.Size = New System.Drawing.Size(1002, 584)
        Me.tpgDevOptions.Text = "Developer options"
        Me.tpgDevOptions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDevOptions.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cbxChemname)
        Me.GroupBox1.Controls.Add(Me.lblParaNote)
        Me.GroupBox1.Controls.Add(Me.DgvInputs)
        Me.GroupBox1.Controls.Add(Me.BtnSaveChemical)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(540, 415)
        Me.GroupBox1.Text = "Environmental fate and toxicity data"
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 13)
        Me.Label1.Text = "Select/add a chemical:"
        Me.Label1.AutoSize = True
        '
        'cbxChemname
        '
        Me.cbxChemname.Location = New System.Drawing.Point(164, 20)
        Me.cbxChemname.Name = "cbxChemname"
        Me.cbxChemname.Size = New System.Drawing.Size(330, 21)
        Me.cbxChemname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblParaNote
        '
        Me.lblParaNote.Location = New System.Drawing.Point(500, 24)
        Me.lblParaNote.Name = "lblParaNote"
        Me.lblParaNote.Size = New System.Drawing.Size(60, 13)
        Me.lblParaNote.Text = "(notes)"
        Me.lblParaNote.AutoSize = True
        '
        'DgvInputs
        '
        Me.DgvInputs.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column8})
        Me.DgvInputs.Location = New System.Drawing.Point(8, 46)
        Me.DgvInputs.Name = "DgvInputs"
        Me.DgvInputs.Size = New System.Drawing.Size(520, 330)
        Me.DgvInputs.AllowUserToAddRows = False
        Me.DgvInputs.AllowUserToDeleteRows = False
        Me.DgvInputs.RowHeadersWidth = 150
        Me.DgvInputs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        '
        'BtnSaveChemical
        '
        Me.BtnSaveChemical.Location = New System.Drawing.Point(8, 381)
        Me.BtnSaveChemical.Name = "BtnSaveChemical"
        Me.BtnSaveChemical.Size = New System.Drawing.Size(100, 23)
        Me.BtnSaveChemical.Text = "Save"
        Me.BtnSaveChemical.UseVisualStyleBackColor = True
        '
        'Column8
        '
        Me.Column8.HeaderText = "Value"
        Me.Column8.Name = "Column8"
        Me.Column8.Width = 300
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.chkDegEval)
        Me.GroupBox18.Controls.Add(Me.lstDeg)
        Me.GroupBox18.Controls.Add(Me.btnAddDeg)
        Me.GroupBox18.Controls.Add(Me.btnClearDeg)
        Me.GroupBox18.Location = New System.Drawing.Point(556, 6)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(430, 180)
        Me.GroupBox18.Text = "Degradates"
        Me.GroupBox18.TabStop = False
        '
        'chkDegEval
        '
        Me.chkDegEval.Location = New System.Drawing.Point(8, 22)
        Me.chkDegEval.Name = "chkDegEval"
        Me.chkDegEval.Size = New System.Drawing.Size(260, 17)
        Me.chkDegEval.Text = "Model-based degradate evaluation"
        Me.chkDegEval.AutoSize = True
        '
        'lstDeg
        '
        Me.lstDeg.Location = New System.Drawing.Point(8, 46)
        Me.lstDeg.Name = "lstDeg"
        Me.lstDeg.Size = New System.Drawing.Size(300, 95)
        Me.lstDeg.FormattingEnabled = True
        '
        'btnAddDeg
        '
        Me.btnAddDeg.Location = New System.Drawing.Point(8, 146)
        Me.btnAddDeg.Name = "btnAddDeg"
        Me.btnAddDeg.Size = New System.Drawing.Size(80, 23)
        Me.btnAddDeg.Text = "Add"
        Me.btnAddDeg.Enabled = False
        Me.btnAddDeg.UseVisualStyleBackColor = True
        '
        'btnClearDeg
        '
        Me.btnClearDeg.Location = New System.Drawing.Point(94, 146)
        Me.btnClearDeg.Name = "btnClearDeg"
        Me.btnClearDeg.Size = New System.Drawing.Size(80, 23)
        Me.btnClearDeg.Text = "Clear"
        Me.btnClearDeg.Enabled = False
        Me.btnClearDeg.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label21)
        Me.GroupBox16.Controls.Add(Me.Label18)
        Me.GroupBox16.Controls.Add(Me.TxtSMILES)
        Me.GroupBox16.Controls.Add(Me.LblLinkSMILES)
        Me.GroupBox16.Controls.Add(Me.Label20)
        Me.GroupBox16.Controls.Add(Me.TxtHENRY)
        Me.GroupBox16.Controls.Add(Me.BtnHENRY)
        Me.GroupBox16.Controls.Add(Me.Label19)
        Me.GroupBox16.Controls.Add(Me.TxtHEATHenry)
        Me.GroupBox16.Controls.Add(Me.Label56)
        Me.GroupBox16.Controls.Add(Me.TxtDENSITY)
        Me.GroupBox16.Controls.Add(Me.Label12)
        Me.GroupBox16.Controls.Add(Me.TxtLogKow)
        Me.GroupBox16.Location = New System.Drawing.Point(556, 190)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(430, 184)
        Me.GroupBox16.Text = "Additional properties"
        Me.GroupBox16.TabStop = False
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(8, 24)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(400, 13)
        Me.Label21.Text = "Note: the following chemical properties are only applied to the parent AI"
        Me.Label21.AutoSize = True
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(210, 13)
        Me.Label18.Text = "SMILES:"
        Me.Label18.AutoSize = True
        '
        'TxtSMILES
        '
        Me.TxtSMILES.Location = New System.Drawing.Point(224, 46)
        Me.TxtSMILES.Name = "TxtSMILES"
        Me.TxtSMILES.Size = New System.Drawing.Size(140, 20)
        '
        'LblLinkSMILES
        '
        Me.LblLinkSMILES.Location = New System.Drawing.Point(370, 50)
        Me.LblLinkSMILES.Name = "LblLinkSMILES"
        Me.LblLinkSMILES.Size = New System.Drawing.Size(60, 13)
        Me.LblLinkSMILES.Text = "PubChem"
        Me.LblLinkSMILES.AutoSize = True
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 76)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(210, 13)
        Me.Label20.Text = "Henry's law constant (atm-m3/mol):"
        Me.Label20.AutoSize = True
        '
        'TxtHENRY
        '
        Me.TxtHENRY.Location = New System.Drawing.Point(224, 72)
        Me.TxtHENRY.Name = "TxtHENRY"
        Me.TxtHENRY.Size = New System.Drawing.Size(80, 20)
        '
        'BtnHENRY
        '
        Me.BtnHENRY.Location = New System.Drawing.Point(310, 72)
        Me.BtnHENRY.Name = "BtnHENRY"
        Me.BtnHENRY.Size = New System.Drawing.Size(90, 23)
        Me.BtnHENRY.Text = "Estimate..."
        Me.BtnHENRY.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(210, 13)
        Me.Label19.Text = "Heat of Henry (J/mol):"
        Me.Label19.AutoSize = True
        '
        'TxtHEATHenry
        '
        Me.TxtHEATHenry.Location = New System.Drawing.Point(224, 100)
        Me.TxtHEATHenry.Name = "TxtHEATHenry"
        Me.TxtHEATHenry.Size = New System.Drawing.Size(80, 20)
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(8, 130)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(210, 13)
        Me.Label56.Text = "Density (g/cm3):"
        Me.Label56.AutoSize = True
        '
        'TxtDENSITY
        '
        Me.TxtDENSITY.Location = New System.Drawing.Point(224, 126)
        Me.TxtDENSITY.Name = "TxtDENSITY"
        Me.TxtDENSITY.Size = New System.Drawing.Size(80, 20)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 156)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(210, 13)
        Me.Label12.Text = "Log Kow:"
        Me.Label12.AutoSize = True
        '
        'TxtLogKow
        '
        Me.TxtLogKow.Location = New System.Drawing.Point(224, 152)
        Me.TxtLogKow.Name = "TxtLogKow"
        Me.TxtLogKow.Size = New System.Drawing.Size(80, 20)
        '
        'grpUsePattern
        '
        Me.grpUsePattern.Controls.Add(Me.Label15)
        Me.grpUsePattern.Controls.Add(Me.cbxHPattern)
        Me.grpUsePattern.Controls.Add(Me.ChkConEval)
        Me.grpUsePattern.Controls.Add(Me.ChkSCNdwv4)
        Me.grpUsePattern.Controls.Add(Me.BtnSiteCode)
        Me.grpUsePattern.Controls.Add(Me.lblHolding)
        Me.grpUsePattern.Controls.Add(Me.txtHolding)
        Me.grpUsePattern.Location = New System.Drawing.Point(6, 6)
        Me.grpUsePattern.Name = "grpUsePattern"
        Me.grpUsePattern.Size = New System.Drawing.Size(640, 106)
        Me.grpUsePattern.Text = "Use pattern"
        Me.grpUsePattern.TabStop = False
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 13)
        Me.Label15.Text = "Select an option:"
        Me.Label15.AutoSize = True
        '
        'cbxHPattern
        '
        Me.cbxHPattern.Location = New System.Drawing.Point(124, 20)
        Me.cbxHPattern.Name = "cbxHPattern"
        Me.cbxHPattern.Size = New System.Drawing.Size(450, 21)
        Me.cbxHPattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ChkConEval
        '
        Me.ChkConEval.Location = New System.Drawing.Point(8, 48)
        Me.ChkConEval.Name = "ChkConEval"
        Me.ChkConEval.Size = New System.Drawing.Size(160, 17)
        Me.ChkConEval.Text = "Conceptual evaluation"
        Me.ChkConEval.AutoSize = True
        '
        'ChkSCNdwv4
        '
        Me.ChkSCNdwv4.Location = New System.Drawing.Point(174, 48)
        Me.ChkSCNdwv4.Name = "ChkSCNdwv4"
        Me.ChkSCNdwv4.Size = New System.Drawing.Size(200, 17)
        Me.ChkSCNdwv4.Text = "New PWC scenarios (dw_v4)"
        Me.ChkSCNdwv4.AutoSize = True
        '
        'BtnSiteCode
        '
        Me.BtnSiteCode.Location = New System.Drawing.Point(380, 46)
        Me.BtnSiteCode.Name = "BtnSiteCode"
        Me.BtnSiteCode.Size = New System.Drawing.Size(130, 23)
        Me.BtnSiteCode.Text = "CDL site code..."
        Me.BtnSiteCode.UseVisualStyleBackColor = True
        Me.BtnSiteCode.Visible = False
        '
        'lblHolding
        '
        Me.lblHolding.Location = New System.Drawing.Point(8, 78)
        Me.lblHolding.Name = "lblHolding"
        Me.lblHolding.Size = New System.Drawing.Size(230, 13)
        Me.lblHolding.Text = "(Rice) water-holding period (day):"
        Me.lblHolding.AutoSize = True
        Me.lblHolding.Enabled = False
        '
        'txtHolding
        '
        Me.txtHolding.Location = New System.Drawing.Point(244, 74)
        Me.txtHolding.Name = "txtHolding"
        Me.txtHolding.Size = New System.Drawing.Size(60, 20)
        Me.txtHolding.Text = "0"
        Me.txtHolding.Enabled = False
        '
        'grpReceivingWaterScenario
        '
        Me.grpReceivingWaterScenario.Controls.Add(Me.ObnWaterbody_Custom)
        Me.grpReceivingWaterScenario.Controls.Add(Me.cbxReceivingWaterScenario)
        Me.grpReceivingWaterScenario.Controls.Add(Me.btnEditReceivingWater)
        Me.grpReceivingWaterScenario.Controls.Add(Me.ObnWaterbody_ERA)
        Me.grpReceivingWaterScenario.Controls.Add(Me.ObnWaterbody_DWA)
        Me.grpReceivingWaterScenario.Location = New System.Drawing.Point(656, 6)
        Me.grpReceivingWaterScenario.Name = "grpReceivingWaterScenario"
        Me.grpReceivingWaterScenario.Size = New System.Drawing.Size(336, 106)
        Me.grpReceivingWaterScenario.Text = "Receiving-water scenario"
        Me.grpReceivingWaterScenario.TabStop = False
        '
        'ObnWaterbody_Custom
        '
        Me.ObnWaterbody_Custom.Location = New System.Drawing.Point(8, 22)
        Me.ObnWaterbody_Custom.Name = "ObnWaterbody_Custom"
        Me.ObnWaterbody_Custom.Size = New System.Drawing.Size(90, 17)
        Me.ObnWaterbody_Custom.Text = "Scenario:"
        Me.ObnWaterbody_Custom.AutoSize = True
        Me.ObnWaterbody_Custom.Checked = True
        Me.ObnWaterbody_Custom.TabStop = True
        '
        'cbxReceivingWaterScenario
        '
        Me.cbxReceivingWaterScenario.Location = New System.Drawing.Point(104, 20)
        Me.cbxReceivingWaterScenario.Name = "cbxReceivingWaterScenario"
        Me.cbxReceivingWaterScenario.Size = New System.Drawing.Size(160, 21)
        Me.cbxReceivingWaterScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnEditReceivingWater
        '
        Me.btnEditReceivingWater.Location = New System.Drawing.Point(270, 20)
        Me.btnEditReceivingWater.Name = "btnEditReceivingWater"
        Me.btnEditReceivingWater.Size = New System.Drawing.Size(60, 23)
        Me.btnEditReceivingWater.Text = "Edit..."
        Me.btnEditReceivingWater.UseVisualStyleBackColor = True
        '
        'ObnWaterbody_ERA
        '
        Me.ObnWaterbody_ERA.Location = New System.Drawing.Point(8, 50)
        Me.ObnWaterbody_ERA.Name = "ObnWaterbody_ERA"
        Me.ObnWaterbody_ERA.Size = New System.Drawing.Size(250, 17)
        Me.ObnWaterbody_ERA.Text = "Standard pond (ERA)"
        Me.ObnWaterbody_ERA.AutoSize = True
        '
        'ObnWaterbody_DWA
        '
        Me.ObnWaterbody_DWA.Location = New System.Drawing.Point(8, 76)
        Me.ObnWaterbody_DWA.Name = "ObnWaterbody_DWA"
        Me.ObnWaterbody_DWA.Size = New System.Drawing.Size(300, 17)
        Me.ObnWaterbody_DWA.Text = "Index reservoir (drinking water assessment)"
        Me.ObnWaterbody_DWA.AutoSize = True
        '
        'TclApplication
        '
        Me.TclApplication.Controls.Add(Me.tpgHighrisk)
        Me.TclApplication.Controls.Add(Me.tpgDtD)
        Me.TclApplication.Location = New System.Drawing.Point(6, 120)
        Me.TclApplication.Name = "TclApplication"
        Me.TclApplication.Size = New System.Drawing.Size(640, 450)
        '
        'tpgHighrisk
        '
        Me.tpgHighrisk.Controls.Add(Me.grpRATE)
        Me.tpgHighrisk.Controls.Add(Me.GroupBox9)
        Me.tpgHighrisk.Location = New System.Drawing.Point(4, 22)
        Me.tpgHighrisk.Name = "tpgHighrisk"
        Me.tpgHighrisk.Size = New System.Drawing.Size(632, 424)
        Me.tpgHighrisk.Text = "Application"
        Me.tpgHighrisk.UseVisualStyleBackColor = True
        '
        'tpgDtD
        '
        Me.tpgDtD.Controls.Add(Me.GroupBox17)
        Me.tpgDtD.Controls.Add(Me.GrpDefault_DtD)
        Me.tpgDtD.Controls.Add(Me.GroupBox5)
        Me.tpgDtD.Location = New System.Drawing.Point(4, 22)
        Me.tpgDtD.Name = "tpgDtD"
        Me.tpgDtD.Size = New System.Drawing.Size(632, 424)
        Me.tpgDtD.Text = "Down-the-drain"
        Me.tpgDtD.UseVisualStyleBackColor = True
        '
        'grpRATE
        '
        Me.grpRATE.Controls.Add(Me.obnUseRate)
        Me.grpRATE.Controls.Add(Me.txtSingleRate)
        Me.grpRATE.Controls.Add(Me.BtnRateCalc)
        Me.grpRATE.Controls.Add(Me.obnUseConc)
        Me.grpRATE.Controls.Add(Me.txtUseConc)
        Me.grpRATE.Controls.Add(Me.lblAPPS)
        Me.grpRATE.Controls.Add(Me.txtApps)
        Me.grpRATE.Controls.Add(Me.Label3)
        Me.grpRATE.Controls.Add(Me.txtInterval)
        Me.grpRATE.Controls.Add(Me.Label10)
        Me.grpRATE.Controls.Add(Me.txtDD1stAPP)
        Me.grpRATE.Controls.Add(Me.Label11)
        Me.grpRATE.Controls.Add(Me.txtMM1stAPP)
        Me.grpRATE.Location = New System.Drawing.Point(6, 6)
        Me.grpRATE.Name = "grpRATE"
        Me.grpRATE.Size = New System.Drawing.Size(616, 158)
        Me.grpRATE.Text = "Application rate"
        Me.grpRATE.TabStop = False
        '
        'obnUseRate
        '
        Me.obnUseRate.Location = New System.Drawing.Point(8, 22)
        Me.obnUseRate.Name = "obnUseRate"
        Me.obnUseRate.Size = New System.Drawing.Size(330, 17)
        Me.obnUseRate.Text = "Max. rate of single application (kg[AI]/ha):"
        Me.obnUseRate.AutoSize = True
        Me.obnUseRate.Checked = True
        Me.obnUseRate.TabStop = True
        '
        'txtSingleRate
        '
        Me.txtSingleRate.Location = New System.Drawing.Point(344, 20)
        Me.txtSingleRate.Name = "txtSingleRate"
        Me.txtSingleRate.Size = New System.Drawing.Size(70, 20)
        Me.txtSingleRate.Text = "0"
        '
        'BtnRateCalc
        '
        Me.BtnRateCalc.Location = New System.Drawing.Point(420, 20)
        Me.BtnRateCalc.Name = "BtnRateCalc"
        Me.BtnRateCalc.Size = New System.Drawing.Size(100, 23)
        Me.BtnRateCalc.Text = "Calculator..."
        Me.BtnRateCalc.UseVisualStyleBackColor = True
        '
        'obnUseConc
        '
        Me.obnUseConc.Location = New System.Drawing.Point(8, 50)
        Me.obnUseConc.Name = "obnUseConc"
        Me.obnUseConc.Size = New System.Drawing.Size(330, 17)
        Me.obnUseConc.Text = "(aquatic uses) target conc. in water (ppb):"
        Me.obnUseConc.AutoSize = True
        Me.obnUseConc.Enabled = False
        '
        'txtUseConc
        '
        Me.txtUseConc.Location = New System.Drawing.Point(344, 48)
        Me.txtUseConc.Name = "txtUseConc"
        Me.txtUseConc.Size = New System.Drawing.Size(70, 20)
        Me.txtUseConc.Text = "0"
        Me.txtUseConc.Enabled = False
        '
        'lblAPPS
        '
        Me.lblAPPS.Location = New System.Drawing.Point(8, 78)
        Me.lblAPPS.Name = "lblAPPS"
        Me.lblAPPS.Size = New System.Drawing.Size(330, 13)
        Me.lblAPPS.Text = "Max. number of applications per year:"
        Me.lblAPPS.AutoSize = True
        '
        'txtApps
        '
        Me.txtApps.Location = New System.Drawing.Point(344, 74)
        Me.txtApps.Name = "txtApps"
        Me.txtApps.Size = New System.Drawing.Size(70, 20)
        Me.txtApps.Text = "1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(330, 13)
        Me.Label3.Text = "Min. interval (day) between two applications:"
        Me.Label3.AutoSize = True
        '
        'txtInterval
        '
        Me.txtInterval.Location = New System.Drawing.Point(344, 100)
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(70, 20)
        Me.txtInterval.Text = "30"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 130)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(330, 13)
        Me.Label10.Text = "Date of the first application (dd-mm):"
        Me.Label10.AutoSize = True
        '
        'txtDD1stAPP
        '
        Me.txtDD1stAPP.Location = New System.Drawing.Point(344, 126)
        Me.txtDD1stAPP.Name = "txtDD1stAPP"
        Me.txtDD1stAPP.Size = New System.Drawing.Size(30, 20)
        Me.txtDD1stAPP.Text = "01"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(380, 130)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(8, 13)
        Me.Label11.Text = "-"
        Me.Label11.AutoSize = True
        '
        'txtMM1stAPP
        '
        Me.txtMM1stAPP.Location = New System.Drawing.Point(394, 126)
        Me.txtMM1stAPP.Name = "txtMM1stAPP"
        Me.txtMM1stAPP.Size = New System.Drawing.Size(30, 20)
        Me.txtMM1stAPP.Text = "01"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.cbxDrift)
        Me.GroupBox9.Controls.Add(Me.BtnDrift_Calculate)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.txtAPPEFF)
        Me.GroupBox9.Controls.Add(Me.LlbAPPEFF)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.txtDRIFT)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 170)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(616, 106)
        Me.GroupBox9.Text = "Spray drift"
        Me.GroupBox9.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 13)
        Me.Label6.Text = "Application method:"
        Me.Label6.AutoSize = True
        '
        'cbxDrift
        '
        Me.cbxDrift.Items.AddRange(New Object() {"Aerial", "Ground", "Air-blast", "No drift", "User-defined"})
        Me.cbxDrift.Location = New System.Drawing.Point(164, 20)
        Me.cbxDrift.Name = "cbxDrift"
        Me.cbxDrift.Size = New System.Drawing.Size(260, 21)
        Me.cbxDrift.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'BtnDrift_Calculate
        '
        Me.BtnDrift_Calculate.Location = New System.Drawing.Point(430, 20)
        Me.BtnDrift_Calculate.Name = "BtnDrift_Calculate"
        Me.BtnDrift_Calculate.Size = New System.Drawing.Size(130, 23)
        Me.BtnDrift_Calculate.Text = "Drift calculator..."
        Me.BtnDrift_Calculate.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 13)
        Me.Label7.Text = "Application efficiency:"
        Me.Label7.AutoSize = True
        '
        'txtAPPEFF
        '
        Me.txtAPPEFF.Location = New System.Drawing.Point(164, 48)
        Me.txtAPPEFF.Name = "txtAPPEFF"
        Me.txtAPPEFF.Size = New System.Drawing.Size(70, 20)
        Me.txtAPPEFF.Text = "0.99"
        Me.txtAPPEFF.Enabled = False
        '
        'LlbAPPEFF
        '
        Me.LlbAPPEFF.Location = New System.Drawing.Point(240, 52)
        Me.LlbAPPEFF.Name = "LlbAPPEFF"
        Me.LlbAPPEFF.Size = New System.Drawing.Size(20, 13)
        Me.LlbAPPEFF.Text = "?"
        Me.LlbAPPEFF.AutoSize = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 13)
        Me.Label4.Text = "Spray drift fraction:"
        Me.Label4.AutoSize = True
        '
        'txtDRIFT
        '
        Me.txtDRIFT.Location = New System.Drawing.Point(164, 74)
        Me.txtDRIFT.Name = "txtDRIFT"
        Me.txtDRIFT.Size = New System.Drawing.Size(70, 20)
        Me.txtDRIFT.Text = "0.01"
        Me.txtDRIFT.Enabled = False
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label55)
        Me.GroupBox17.Controls.Add(Me.CbxUsePattern_DtD)
        Me.GroupBox17.Controls.Add(Me.LblHelp_DtD)
        Me.GroupBox17.Controls.Add(Me.LblLabelRate_DtD)
        Me.GroupBox17.Controls.Add(Me.TxtLabelRate_DtD)
        Me.GroupBox17.Controls.Add(Me.Label59)
        Me.GroupBox17.Controls.Add(Me.TxtInterval_DtD)
        Me.GroupBox17.Controls.Add(Me.ChkDtD_RTU)
        Me.GroupBox17.Controls.Add(Me.TxtDtD_RTUmass)
        Me.GroupBox17.Controls.Add(Me.ChkDefault_DtD)
        Me.GroupBox17.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(616, 156)
        Me.GroupBox17.Text = "Down-the-drain product"
        Me.GroupBox17.TabStop = False
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(8, 24)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(140, 13)
        Me.Label55.Text = "DtD use pattern:"
        Me.Label55.AutoSize = True
        '
        'CbxUsePattern_DtD
        '
        Me.CbxUsePattern_DtD.Items.AddRange(New Object() {"Dog, spot-on", "Dog, shampoo", "Cat, spot-on", "Cat, shampoo", "Per os (user-defined)", "Drain product", "Swimming pool", "Carpet", "Carpet-like surface (user-defined)"})
        Me.CbxUsePattern_DtD.Location = New System.Drawing.Point(154, 20)
        Me.CbxUsePattern_DtD.Name = "CbxUsePattern_DtD"
        Me.CbxUsePattern_DtD.Size = New System.Drawing.Size(250, 21)
        Me.CbxUsePattern_DtD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LblHelp_DtD
        '
        Me.LblHelp_DtD.Location = New System.Drawing.Point(410, 24)
        Me.LblHelp_DtD.Name = "LblHelp_DtD"
        Me.LblHelp_DtD.Size = New System.Drawing.Size(70, 13)
        Me.LblHelp_DtD.Text = "Guidance"
        Me.LblHelp_DtD.AutoSize = True
        '
        'LblLabelRate_DtD
        '
        Me.LblLabelRate_DtD.Location = New System.Drawing.Point(8, 50)
        Me.LblLabelRate_DtD.Name = "LblLabelRate_DtD"
        Me.LblLabelRate_DtD.Size = New System.Drawing.Size(330, 13)
        Me.LblLabelRate_DtD.Text = "Max. rate of single application (µg[AI]/subject):"
        Me.LblLabelRate_DtD.AutoSize = True
        '
        'TxtLabelRate_DtD
        '
        Me.TxtLabelRate_DtD.Location = New System.Drawing.Point(344, 46)
        Me.TxtLabelRate_DtD.Name = "TxtLabelRate_DtD"
        Me.TxtLabelRate_DtD.Size = New System.Drawing.Size(70, 20)
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(8, 76)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(330, 13)
        Me.Label59.Text = "Application interval (day):"
        Me.Label59.AutoSize = True
        '
        'TxtInterval_DtD
        '
        Me.TxtInterval_DtD.Location = New System.Drawing.Point(344, 72)
        Me.TxtInterval_DtD.Name = "TxtInterval_DtD"
        Me.TxtInterval_DtD.Size = New System.Drawing.Size(70, 20)
        '
        'ChkDtD_RTU
        '
        Me.ChkDtD_RTU.Location = New System.Drawing.Point(8, 100)
        Me.ChkDtD_RTU.Name = "ChkDtD_RTU"
        Me.ChkDtD_RTU.Size = New System.Drawing.Size(330, 17)
        Me.ChkDtD_RTU.Text = "Ready-to-use product, mass (oz):"
        Me.ChkDtD_RTU.AutoSize = True
        Me.ChkDtD_RTU.Enabled = False
        '
        'TxtDtD_RTUmass
        '
        Me.TxtDtD_RTUmass.Location = New System.Drawing.Point(344, 98)
        Me.TxtDtD_RTUmass.Name = "TxtDtD_RTUmass"
        Me.TxtDtD_RTUmass.Size = New System.Drawing.Size(70, 20)
        Me.TxtDtD_RTUmass.Enabled = False
        '
        'ChkDefault_DtD
        '
        Me.ChkDefault_DtD.Location = New System.Drawing.Point(8, 126)
        Me.ChkDefault_DtD.Name = "ChkDefault_DtD"
        Me.ChkDefault_DtD.Size = New System.Drawing.Size(200, 17)
        Me.ChkDefault_DtD.Text = "Use default values"
        Me.ChkDefault_DtD.AutoSize = True
        '
        'GrpDefault_DtD
        '
        Me.GrpDefault_DtD.Controls.Add(Me.LblUseArea)
        Me.GrpDefault_DtD.Controls.Add(Me.TxtUseArea_DtD)
        Me.GrpDefault_DtD.Controls.Add(Me.LblSubjectPerCapita)
        Me.GrpDefault_DtD.Controls.Add(Me.TxtSubCap_DtD)
        Me.GrpDefault_DtD.Controls.Add(Me.Label57)
        Me.GrpDefault_DtD.Controls.Add(Me.TxtWashoff_DtD)
        Me.GrpDefault_DtD.Location = New System.Drawing.Point(6, 170)
        Me.GrpDefault_DtD.Name = "GrpDefault_DtD"
        Me.GrpDefault_DtD.Size = New System.Drawing.Size(616, 104)
        Me.GrpDefault_DtD.Text = "Use-specific parameters"
        Me.GrpDefault_DtD.TabStop = False
        '
        'LblUseArea
        '
        Me.LblUseArea.Location = New System.Drawing.Point(8, 24)
        Me.LblUseArea.Name = "LblUseArea"
        Me.LblUseArea.Size = New System.Drawing.Size(320, 13)
        Me.LblUseArea.Text = "Treated area (ft2) per subject:"
        Me.LblUseArea.AutoSize = True
        '
        'TxtUseArea_DtD
        '
        Me.TxtUseArea_DtD.Location = New System.Drawing.Point(334, 20)
        Me.TxtUseArea_DtD.Name = "TxtUseArea_DtD"
        Me.TxtUseArea_DtD.Size = New System.Drawing.Size(70, 20)
        '
        'LblSubjectPerCapita
        '
        Me.LblSubjectPerCapita.Location = New System.Drawing.Point(8, 50)
        Me.LblSubjectPerCapita.Name = "LblSubjectPerCapita"
        Me.LblSubjectPerCapita.Size = New System.Drawing.Size(320, 13)
        Me.LblSubjectPerCapita.Text = "Subject per capita conversion factor:"
        Me.LblSubjectPerCapita.AutoSize = True
        '
        'TxtSubCap_DtD
        '
        Me.TxtSubCap_DtD.Location = New System.Drawing.Point(334, 46)
        Me.TxtSubCap_DtD.Name = "TxtSubCap_DtD"
        Me.TxtSubCap_DtD.Size = New System.Drawing.Size(70, 20)
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(8, 76)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(320, 13)
        Me.Label57.Text = "Washoff coefficient:"
        Me.Label57.AutoSize = True
        '
        'TxtWashoff_DtD
        '
        Me.TxtWashoff_DtD.Location = New System.Drawing.Point(334, 72)
        Me.TxtWashoff_DtD.Name = "TxtWashoff_DtD"
        Me.TxtWashoff_DtD.Size = New System.Drawing.Size(70, 20)
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lblPOTW_f1)
        Me.GroupBox5.Controls.Add(Me.txtf1_DtD)
        Me.GroupBox5.Controls.Add(Me.lblPOTW_W)
        Me.GroupBox5.Controls.Add(Me.txtW_DtD)
        Me.GroupBox5.Controls.Add(Me.lblPOTW_SS)
        Me.GroupBox5.Controls.Add(Me.txtSS_DtD)
        Me.GroupBox5.Controls.Add(Me.lblPOTW_f3)
        Me.GroupBox5.Controls.Add(Me.txtf3_DtD)
        Me.GroupBox5.Controls.Add(Me.Chkf3_DtD)
        Me.GroupBox5.Controls.Add(Me.LblDtD_f2QA)
        Me.GroupBox5.Controls.Add(Me.lblPOTW_CR)
        Me.GroupBox5.Controls.Add(Me.TxtCR_DtD)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 270)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(616, 156)
        Me.GroupBox5.Text = "Wastewater treatment (POTW)"
        Me.GroupBox5.TabStop = False
        '
        'lblPOTW_f1
        '
        Me.lblPOTW_f1.Location = New System.Drawing.Point(8, 24)
        Me.lblPOTW_f1.Name = "lblPOTW_f1"
        Me.lblPOTW_f1.Size = New System.Drawing.Size(320, 13)
        Me.lblPOTW_f1.Text = "Neighborhood dilution (f1):"
        Me.lblPOTW_f1.AutoSize = True
        '
        'txtf1_DtD
        '
        Me.txtf1_DtD.Location = New System.Drawing.Point(334, 20)
        Me.txtf1_DtD.Name = "txtf1_DtD"
        Me.txtf1_DtD.Size = New System.Drawing.Size(70, 20)
        '
        'lblPOTW_W
        '
        Me.lblPOTW_W.Location = New System.Drawing.Point(8, 50)
        Me.lblPOTW_W.Name = "lblPOTW_W"
        Me.lblPOTW_W.Size = New System.Drawing.Size(320, 13)
        Me.lblPOTW_W.Text = "Wastewater flow per capita (L/day):"
        Me.lblPOTW_W.AutoSize = True
        '
        'txtW_DtD
        '
        Me.txtW_DtD.Location = New System.Drawing.Point(334, 46)
        Me.txtW_DtD.Name = "txtW_DtD"
        Me.txtW_DtD.Size = New System.Drawing.Size(70, 20)
        Me.txtW_DtD.Text = "300"
        '
        'lblPOTW_SS
        '
        Me.lblPOTW_SS.Location = New System.Drawing.Point(8, 76)
        Me.lblPOTW_SS.Name = "lblPOTW_SS"
        Me.lblPOTW_SS.Size = New System.Drawing.Size(320, 13)
        Me.lblPOTW_SS.Text = "Suspended solids in effluent (mg/L):"
        Me.lblPOTW_SS.AutoSize = True
        '
        'txtSS_DtD
        '
        Me.txtSS_DtD.Location = New System.Drawing.Point(334, 72)
        Me.txtSS_DtD.Name = "txtSS_DtD"
        Me.txtSS_DtD.Size = New System.Drawing.Size(70, 20)
        Me.txtSS_DtD.Text = "10"
        '
        'lblPOTW_f3
        '
        Me.lblPOTW_f3.Location = New System.Drawing.Point(8, 102)
        Me.lblPOTW_f3.Name = "lblPOTW_f3"
        Me.lblPOTW_f3.Size = New System.Drawing.Size(320, 13)
        Me.lblPOTW_f3.Text = "WWTP delivery factor (f3):"
        Me.lblPOTW_f3.AutoSize = True
        '
        'txtf3_DtD
        '
        Me.txtf3_DtD.Location = New System.Drawing.Point(334, 98)
        Me.txtf3_DtD.Name = "txtf3_DtD"
        Me.txtf3_DtD.Size = New System.Drawing.Size(70, 20)
        '
        'Chkf3_DtD
        '
        Me.Chkf3_DtD.Location = New System.Drawing.Point(410, 100)
        Me.Chkf3_DtD.Name = "Chkf3_DtD"
        Me.Chkf3_DtD.Size = New System.Drawing.Size(140, 17)
        Me.Chkf3_DtD.Text = "EPI Suite estimate"
        Me.Chkf3_DtD.AutoSize = True
        Me.Chkf3_DtD.Enabled = False
        '
        'LblDtD_f2QA
        '
        Me.LblDtD_f2QA.Location = New System.Drawing.Point(556, 102)
        Me.LblDtD_f2QA.Name = "LblDtD_f2QA"
        Me.LblDtD_f2QA.Size = New System.Drawing.Size(20, 13)
        Me.LblDtD_f2QA.Text = "?"
        Me.LblDtD_f2QA.AutoSize = True
        '
        'lblPOTW_CR
        '
        Me.lblPOTW_CR.Location = New System.Drawing.Point(8, 128)
        Me.lblPOTW_CR.Name = "lblPOTW_CR"
        Me.lblPOTW_CR.Size = New System.Drawing.Size(320, 13)
        Me.lblPOTW_CR.Text = "Concentration released to water (ppb):"
        Me.lblPOTW_CR.AutoSize = True
        '
        'TxtCR_DtD
        '
        Me.TxtCR_DtD.Location = New System.Drawing.Point(334, 124)
        Me.TxtCR_DtD.Name = "TxtCR_DtD"
        Me.TxtCR_DtD.Size = New System.Drawing.Size(70, 20)
        Me.TxtCR_DtD.ReadOnly = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.ObnPWC200)
        Me.GroupBox12.Controls.Add(Me.ObnPWC152)
        Me.GroupBox12.Location = New System.Drawing.Point(656, 120)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(336, 78)
        Me.GroupBox12.Text = "Models"
        Me.GroupBox12.TabStop = False
        '
        'ObnPWC200
        '
        Me.ObnPWC200.Location = New System.Drawing.Point(8, 22)
        Me.ObnPWC200.Name = "ObnPWC200"
        Me.ObnPWC200.Size = New System.Drawing.Size(320, 17)
        Me.ObnPWC200.Text = "PWC 2.00 (PRZM 5.08, VVWM 1.03.2)"
        Me.ObnPWC200.AutoSize = True
        Me.ObnPWC200.Checked = True
        Me.ObnPWC200.TabStop = True
        '
        'ObnPWC152
        '
        Me.ObnPWC152.Location = New System.Drawing.Point(8, 48)
        Me.ObnPWC152.Name = "ObnPWC152"
        Me.ObnPWC152.Size = New System.Drawing.Size(320, 17)
        Me.ObnPWC152.Text = "PWC 1.52 (PRZM 5.02, VVWM 1.02)"
        Me.ObnPWC152.AutoSize = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.obnSimpleApplication)
        Me.GroupBox13.Controls.Add(Me.ObnAdvAppl_Ag)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(640, 78)
        Me.GroupBox13.Text = "Applications"
        Me.GroupBox13.TabStop = False
        '
        'obnSimpleApplication
        '
        Me.obnSimpleApplication.Location = New System.Drawing.Point(8, 22)
        Me.obnSimpleApplication.Name = "obnSimpleApplication"
        Me.obnSimpleApplication.Size = New System.Drawing.Size(200, 17)
        Me.obnSimpleApplication.Text = "Same rate and method for each application"
        Me.obnSimpleApplication.AutoSize = True
        Me.obnSimpleApplication.Checked = True
        Me.obnSimpleApplication.TabStop = True
        '
        'ObnAdvAppl_Ag
        '
        Me.ObnAdvAppl_Ag.Location = New System.Drawing.Point(8, 48)
        Me.ObnAdvAppl_Ag.Name = "ObnAdvAppl_Ag"
        Me.ObnAdvAppl_Ag.Size = New System.Drawing.Size(200, 17)
        Me.ObnAdvAppl_Ag.Text = "Individual applications"
        Me.ObnAdvAppl_Ag.AutoSize = True
        '
        'TclAgMethod
        '
        Me.TclAgMethod.Controls.Add(Me.TpgAgMethodSimple)
        Me.TclAgMethod.Controls.Add(Me.TpgAgMethodComplex)
        Me.TclAgMethod.Location = New System.Drawing.Point(6, 80)
        Me.TclAgMethod.Name = "TclAgMethod"
        Me.TclAgMethod.Size = New System.Drawing.Size(640, 250)
        '
        'TpgAgMethodSimple
        '
        Me.TpgAgMethodSimple.Controls.Add(Me.Label24)
        Me.TpgAgMethodSimple.Controls.Add(Me.CbxCAM2)
        Me.TpgAgMethodSimple.Controls.Add(Me.LblCAM)
        Me.TpgAgMethodSimple.Controls.Add(Me.LblDEPI)
        Me.TpgAgMethodSimple.Controls.Add(Me.txtDEPI)
        Me.TpgAgMethodSimple.Location = New System.Drawing.Point(4, 22)
        Me.TpgAgMethodSimple.Name = "TpgAgMethodSimple"
        Me.TpgAgMethodSimple.Size = New System.Drawing.Size(632, 224)
        Me.TpgAgMethodSimple.Text = "Simple"
        Me.TpgAgMethodSimple.UseVisualStyleBackColor = True
        '
        'TpgAgMethodComplex
        '
        Me.TpgAgMethodComplex.Controls.Add(Me.Label32)
        Me.TpgAgMethodComplex.Controls.Add(Me.TxtApps2)
        Me.TpgAgMethodComplex.Controls.Add(Me.btnApps)
        Me.TpgAgMethodComplex.Controls.Add(Me.dgvApps)
        Me.TpgAgMethodComplex.Location = New System.Drawing.Point(4, 22)
        Me.TpgAgMethodComplex.Name = "TpgAgMethodComplex"
        Me.TpgAgMethodComplex.Size = New System.Drawing.Size(632, 224)
        Me.TpgAgMethodComplex.Text = "Individual"
        Me.TpgAgMethodComplex.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 14)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(200, 13)
        Me.Label24.Text = "Chemical application method:"
        Me.Label24.AutoSize = True
        '
        'CbxCAM2
        '
        Me.CbxCAM2.Items.AddRange(New Object() {"On the soil surface (CAM 1)", "On the foliage (CAM 2)", "Uniform incorporation (CAM 4)", "Injection at a depth (CAM 8)", "Injection, increasing with depth (CAM 5)", "Seeding (CAM 5)", "Seed treatment (CAM 5)"})
        Me.CbxCAM2.Location = New System.Drawing.Point(214, 10)
        Me.CbxCAM2.Name = "CbxCAM2"
        Me.CbxCAM2.Size = New System.Drawing.Size(300, 21)
        Me.CbxCAM2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LblCAM
        '
        Me.LblCAM.Location = New System.Drawing.Point(520, 14)
        Me.LblCAM.Name = "LblCAM"
        Me.LblCAM.Size = New System.Drawing.Size(40, 13)
        Me.LblCAM.Text = "CAM?"
        Me.LblCAM.AutoSize = True
        '
        'LblDEPI
        '
        Me.LblDEPI.Location = New System.Drawing.Point(8, 40)
        Me.LblDEPI.Name = "LblDEPI"
        Me.LblDEPI.Size = New System.Drawing.Size(200, 13)
        Me.LblDEPI.Text = "Incorporation depth (cm)"
        Me.LblDEPI.AutoSize = True
        '
        'txtDEPI
        '
        Me.txtDEPI.Location = New System.Drawing.Point(214, 36)
        Me.txtDEPI.Name = "txtDEPI"
        Me.txtDEPI.Size = New System.Drawing.Size(60, 20)
        Me.txtDEPI.Text = "4"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 14)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(230, 13)
        Me.Label32.Text = "Applications per year/season:"
        Me.Label32.AutoSize = True
        '
        'TxtApps2
        '
        Me.TxtApps2.Location = New System.Drawing.Point(244, 10)
        Me.TxtApps2.Name = "TxtApps2"
        Me.TxtApps2.Size = New System.Drawing.Size(50, 20)
        Me.TxtApps2.Text = "1"
        '
        'btnApps
        '
        Me.btnApps.Location = New System.Drawing.Point(300, 10)
        Me.btnApps.Name = "btnApps"
        Me.btnApps.Size = New System.Drawing.Size(80, 23)
        Me.btnApps.Text = "Update"
        Me.btnApps.UseVisualStyleBackColor = True
        '
        'dgvApps
        '
        Me.dgvApps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column6, Me.Column7})
        Me.dgvApps.Location = New System.Drawing.Point(8, 38)
        Me.dgvApps.Name = "dgvApps"
        Me.dgvApps.Size = New System.Drawing.Size(612, 160)
        Me.dgvApps.AllowUserToAddRows = False
        Me.dgvApps.RowHeadersWidth = 30
        '
        'Column1
        '
        Me.Column1.HeaderText = "Days after 1st application"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 95
        '
        'Column2
        '
        Me.Column2.HeaderText = "Rate (kg/ha)"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 95
        '
        'Column3
        '
        Me.Column3.HeaderText = "CAM"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 95
        '
        'Column4
        '
        Me.Column4.HeaderText = "Depth (cm)"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 95
        '
        'Column6
        '
        Me.Column6.HeaderText = "Efficiency"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 95
        '
        'Column7
        '
        Me.Column7.HeaderText = "Drift fraction"
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 95
        '
        'chkPRZMdefault
        '
        Me.chkPRZMdefault.Location = New System.Drawing.Point(656, 10)
        Me.chkPRZMdefault.Name = "chkPRZMdefault"
        Me.chkPRZMdefault.Size = New System.Drawing.Size(200, 17)
        Me.chkPRZMdefault.Text = "USEPA default crop parameters"
        Me.chkPRZMdefault.AutoSize = True
        Me.chkPRZMdefault.Checked = True
        '
        'grpPRZMinputs
        '
        Me.grpPRZMinputs.Controls.Add(Me.Label34)
        Me.grpPRZMinputs.Controls.Add(Me.txtFEXTRC)
        Me.grpPRZMinputs.Controls.Add(Me.Label36)
        Me.grpPRZMinputs.Controls.Add(Me.txtPLVKRT)
        Me.grpPRZMinputs.Controls.Add(Me.Label37)
        Me.grpPRZMinputs.Controls.Add(Me.txtPLDKRT)
        Me.grpPRZMinputs.Controls.Add(Me.Label38)
        Me.grpPRZMinputs.Controls.Add(Me.txtUPTKF)
        Me.grpPRZMinputs.Location = New System.Drawing.Point(656, 32)
        Me.grpPRZMinputs.Name = "grpPRZMinputs"
        Me.grpPRZMinputs.Size = New System.Drawing.Size(336, 130)
        Me.grpPRZMinputs.Text = "Crop parameters"
        Me.grpPRZMinputs.TabStop = False
        Me.grpPRZMinputs.Enabled = False
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 24)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(220, 13)
        Me.Label34.Text = "Foliar extraction (1/cm):"
        Me.Label34.AutoSize = True
        '
        'txtFEXTRC
        '
        Me.txtFEXTRC.Location = New System.Drawing.Point(234, 20)
        Me.txtFEXTRC.Name = "txtFEXTRC"
        Me.txtFEXTRC.Size = New System.Drawing.Size(70, 20)
        Me.txtFEXTRC.Text = "0.5"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(8, 50)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(220, 13)
        Me.Label36.Text = "Volatilization from foliage (1/day):"
        Me.Label36.AutoSize = True
        '
        'txtPLVKRT
        '
        Me.txtPLVKRT.Location = New System.Drawing.Point(234, 46)
        Me.txtPLVKRT.Name = "txtPLVKRT"
        Me.txtPLVKRT.Size = New System.Drawing.Size(70, 20)
        Me.txtPLVKRT.Text = "0"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(8, 76)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(220, 13)
        Me.Label37.Text = "Decay rate on foliage (1/day):"
        Me.Label37.AutoSize = True
        '
        'txtPLDKRT
        '
        Me.txtPLDKRT.Location = New System.Drawing.Point(234, 72)
        Me.txtPLDKRT.Name = "txtPLDKRT"
        Me.txtPLDKRT.Size = New System.Drawing.Size(70, 20)
        Me.txtPLDKRT.Text = "0"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(8, 102)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(220, 13)
        Me.Label38.Text = "Plant uptake factor:"
        Me.Label38.AutoSize = True
        '
        'txtUPTKF
        '
        Me.txtUPTKF.Location = New System.Drawing.Point(234, 98)
        Me.txtUPTKF.Name = "txtUPTKF"
        Me.txtUPTKF.Size = New System.Drawing.Size(70, 20)
        Me.txtUPTKF.Text = "0"
        '
        'GrpBMP4Ag
        '
        Me.GrpBMP4Ag.Controls.Add(Me.ChkAppTiming)
        Me.GrpBMP4Ag.Controls.Add(Me.TxtRainWindow)
        Me.GrpBMP4Ag.Controls.Add(Me.chkRunoffRestriction)
        Me.GrpBMP4Ag.Controls.Add(Me.ChkPRZM5Badjust_for_rain)
        Me.GrpBMP4Ag.Controls.Add(Me.Chk2CropCycle)
        Me.GrpBMP4Ag.Controls.Add(Me.Txt2CropCycle)
        Me.GrpBMP4Ag.Controls.Add(Me.chkUseInterval_YEAR)
        Me.GrpBMP4Ag.Controls.Add(Me.txtUseInterval_YEAR)
        Me.GrpBMP4Ag.Controls.Add(Me.chkModifyPTA)
        Me.GrpBMP4Ag.Controls.Add(Me.txtModifyPTA)
        Me.GrpBMP4Ag.Controls.Add(Me.chkCoverCrop)
        Me.GrpBMP4Ag.Controls.Add(Me.CheckBox1)
        Me.GrpBMP4Ag.Location = New System.Drawing.Point(6, 340)
        Me.GrpBMP4Ag.Name = "GrpBMP4Ag"
        Me.GrpBMP4Ag.Size = New System.Drawing.Size(640, 234)
        Me.GrpBMP4Ag.Text = "Label and management options"
        Me.GrpBMP4Ag.TabStop = False
        '
        'ChkAppTiming
        '
        Me.ChkAppTiming.Location = New System.Drawing.Point(8, 22)
        Me.ChkAppTiming.Name = "ChkAppTiming"
        Me.ChkAppTiming.Size = New System.Drawing.Size(330, 17)
        Me.ChkAppTiming.Text = "Application timing: intolerable rain window (day):"
        Me.ChkAppTiming.AutoSize = True
        '
        'TxtRainWindow
        '
        Me.TxtRainWindow.Location = New System.Drawing.Point(344, 20)
        Me.TxtRainWindow.Name = "TxtRainWindow"
        Me.TxtRainWindow.Size = New System.Drawing.Size(50, 20)
        Me.TxtRainWindow.Text = "2"
        Me.TxtRainWindow.Enabled = False
        '
        'chkRunoffRestriction
        '
        Me.chkRunoffRestriction.Location = New System.Drawing.Point(8, 48)
        Me.chkRunoffRestriction.Name = "chkRunoffRestriction"
        Me.chkRunoffRestriction.Size = New System.Drawing.Size(330, 17)
        Me.chkRunoffRestriction.Text = "Runoff restriction (no rain in the window above)"
        Me.chkRunoffRestriction.AutoSize = True
        '
        'ChkPRZM5Badjust_for_rain
        '
        Me.ChkPRZM5Badjust_for_rain.Location = New System.Drawing.Point(8, 74)
        Me.ChkPRZM5Badjust_for_rain.Name = "ChkPRZM5Badjust_for_rain"
        Me.ChkPRZM5Badjust_for_rain.Size = New System.Drawing.Size(330, 17)
        Me.ChkPRZM5Badjust_for_rain.Text = "PRZM5 adjustment of application dates for rain"
        Me.ChkPRZM5Badjust_for_rain.AutoSize = True
        '
        'Chk2CropCycle
        '
        Me.Chk2CropCycle.Location = New System.Drawing.Point(8, 100)
        Me.Chk2CropCycle.Name = "Chk2CropCycle"
        Me.Chk2CropCycle.Size = New System.Drawing.Size(330, 17)
        Me.Chk2CropCycle.Text = "Two crop seasons a year, season length (day):"
        Me.Chk2CropCycle.AutoSize = True
        '
        'Txt2CropCycle
        '
        Me.Txt2CropCycle.Location = New System.Drawing.Point(344, 98)
        Me.Txt2CropCycle.Name = "Txt2CropCycle"
        Me.Txt2CropCycle.Size = New System.Drawing.Size(50, 20)
        Me.Txt2CropCycle.Text = "180"
        Me.Txt2CropCycle.Enabled = False
        '
        'chkUseInterval_YEAR
        '
        Me.chkUseInterval_YEAR.Location = New System.Drawing.Point(8, 126)
        Me.chkUseInterval_YEAR.Name = "chkUseInterval_YEAR"
        Me.chkUseInterval_YEAR.Size = New System.Drawing.Size(330, 17)
        Me.chkUseInterval_YEAR.Text = "Applications every N years, N ="
        Me.chkUseInterval_YEAR.AutoSize = True
        '
        'txtUseInterval_YEAR
        '
        Me.txtUseInterval_YEAR.Location = New System.Drawing.Point(344, 124)
        Me.txtUseInterval_YEAR.Name = "txtUseInterval_YEAR"
        Me.txtUseInterval_YEAR.Size = New System.Drawing.Size(50, 20)
        Me.txtUseInterval_YEAR.Text = "1"
        Me.txtUseInterval_YEAR.Enabled = False
        '
        'chkModifyPTA
        '
        Me.chkModifyPTA.Location = New System.Drawing.Point(8, 152)
        Me.chkModifyPTA.Name = "chkModifyPTA"
        Me.chkModifyPTA.Size = New System.Drawing.Size(330, 17)
        Me.chkModifyPTA.Text = "Fractional treated area:"
        Me.chkModifyPTA.AutoSize = True
        '
        'txtModifyPTA
        '
        Me.txtModifyPTA.Location = New System.Drawing.Point(344, 150)
        Me.txtModifyPTA.Name = "txtModifyPTA"
        Me.txtModifyPTA.Size = New System.Drawing.Size(50, 20)
        Me.txtModifyPTA.Text = "1"
        Me.txtModifyPTA.Enabled = False
        '
        'chkCoverCrop
        '
        Me.chkCoverCrop.Location = New System.Drawing.Point(8, 178)
        Me.chkCoverCrop.Name = "chkCoverCrop"
        Me.chkCoverCrop.Size = New System.Drawing.Size(400, 17)
        Me.chkCoverCrop.Text = "Cover cropping (Perennial, for trees and grapes)"
        Me.chkCoverCrop.AutoSize = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(8, 204)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(400, 17)
        Me.CheckBox1.Text = "Application window (21 runs around the first date)"
        Me.CheckBox1.AutoSize = True
        '
        'LblRiceData
        '
        Me.LblRiceData.Location = New System.Drawing.Point(8, 10)
        Me.LblRiceData.Name = "LblRiceData"
        Me.LblRiceData.Size = New System.Drawing.Size(600, 13)
        Me.LblRiceData.Text = "Rice paddy: flood calendar and depths (PFAM)"
        Me.LblRiceData.AutoSize = True
        '
        'chkCArice
        '
        Me.chkCArice.Location = New System.Drawing.Point(8, 32)
        Me.chkCArice.Name = "chkCArice"
        Me.chkCArice.Size = New System.Drawing.Size(300, 17)
        Me.chkCArice.Text = "USEPA default California rice calendar"
        Me.chkCArice.AutoSize = True
        '
        'GrpRiceCalendar
        '
        Me.GrpRiceCalendar.Controls.Add(Me.tlp_Flood)
        Me.GrpRiceCalendar.Location = New System.Drawing.Point(6, 56)
        Me.GrpRiceCalendar.Name = "GrpRiceCalendar"
        Me.GrpRiceCalendar.Size = New System.Drawing.Size(330, 230)
        Me.GrpRiceCalendar.Text = "Calendar"
        Me.GrpRiceCalendar.TabStop = False
        '
        'tlp_Flood
        '
        Me.tlp_Flood.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp_Flood.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_Flood.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlp_Flood.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tlp_Flood.Controls.Add(Me.Label44, 0, 0)
        Me.tlp_Flood.Controls.Add(Me.Label43, 1, 0)
        Me.tlp_Flood.Controls.Add(Me.Label45, 2, 0)
        Me.tlp_Flood.Controls.Add(Me.Label22, 0, 1)
        Me.tlp_Flood.Controls.Add(Me.txtMMflood, 1, 1)
        Me.tlp_Flood.Controls.Add(Me.txtDDflood, 2, 1)
        Me.tlp_Flood.Controls.Add(Me.Label67, 0, 2)
        Me.tlp_Flood.Controls.Add(Me.txtMMseed, 1, 2)
        Me.tlp_Flood.Controls.Add(Me.txtDDseed, 2, 2)
        Me.tlp_Flood.Controls.Add(Me.Label39, 0, 3)
        Me.tlp_Flood.Controls.Add(Me.txtMMemerg, 1, 3)
        Me.tlp_Flood.Controls.Add(Me.txtDDemerg, 2, 3)
        Me.tlp_Flood.Controls.Add(Me.Label40, 0, 4)
        Me.tlp_Flood.Controls.Add(Me.txtMMmature, 1, 4)
        Me.tlp_Flood.Controls.Add(Me.txtDDmature, 2, 4)
        Me.tlp_Flood.Controls.Add(Me.Label41, 0, 5)
        Me.tlp_Flood.Controls.Add(Me.txtMMharvest, 1, 5)
        Me.tlp_Flood.Controls.Add(Me.txtDDharvest, 2, 5)
        Me.tlp_Flood.Controls.Add(Me.Label42, 0, 6)
        Me.tlp_Flood.Controls.Add(Me.txtMMdrain, 1, 6)
        Me.tlp_Flood.Controls.Add(Me.txtDDdrain, 2, 6)
        Me.tlp_Flood.Location = New System.Drawing.Point(8, 20)
        Me.tlp_Flood.Name = "tlp_Flood"
        Me.tlp_Flood.Size = New System.Drawing.Size(310, 200)
        Me.tlp_Flood.ColumnCount = 3
        Me.tlp_Flood.RowCount = 7
        '
        'Label44
        '
        Me.Label44.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label44.AutoSize = True
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "Event"
        '
        'Label43
        '
        Me.Label43.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label43.AutoSize = True
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "Month"
        '
        'Label45
        '
        Me.Label45.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label45.AutoSize = True
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "Day"
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label22.AutoSize = True
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Flooding"
        '
        'txtMMflood
        '
        Me.txtMMflood.Name = "txtMMflood"
        Me.txtMMflood.Size = New System.Drawing.Size(50, 20)
        Me.txtMMflood.Text = "5"
        '
        'txtDDflood
        '
        Me.txtDDflood.Name = "txtDDflood"
        Me.txtDDflood.Size = New System.Drawing.Size(50, 20)
        Me.txtDDflood.Text = "3"
        '
        'Label67
        '
        Me.Label67.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label67.AutoSize = True
        Me.Label67.Name = "Label67"
        Me.Label67.Text = "Seeding"
        '
        'txtMMseed
        '
        Me.txtMMseed.Name = "txtMMseed"
        Me.txtMMseed.Size = New System.Drawing.Size(50, 20)
        Me.txtMMseed.Text = "5"
        '
        'txtDDseed
        '
        Me.txtDDseed.Name = "txtDDseed"
        Me.txtDDseed.Size = New System.Drawing.Size(50, 20)
        Me.txtDDseed.Text = "13"
        '
        'Label39
        '
        Me.Label39.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label39.AutoSize = True
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Emergence"
        '
        'txtMMemerg
        '
        Me.txtMMemerg.Name = "txtMMemerg"
        Me.txtMMemerg.Size = New System.Drawing.Size(50, 20)
        Me.txtMMemerg.Text = "5"
        '
        'txtDDemerg
        '
        Me.txtDDemerg.Name = "txtDDemerg"
        Me.txtDDemerg.Size = New System.Drawing.Size(50, 20)
        Me.txtDDemerg.Text = "23"
        '
        'Label40
        '
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label40.AutoSize = True
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "Maturity"
        '
        'txtMMmature
        '
        Me.txtMMmature.Name = "txtMMmature"
        Me.txtMMmature.Size = New System.Drawing.Size(50, 20)
        Me.txtMMmature.Text = "9"
        '
        'txtDDmature
        '
        Me.txtDDmature.Name = "txtDDmature"
        Me.txtDDmature.Size = New System.Drawing.Size(50, 20)
        Me.txtDDmature.Text = "25"
        '
        'Label41
        '
        Me.Label41.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label41.AutoSize = True
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "Harvest"
        '
        'txtMMharvest
        '
        Me.txtMMharvest.Name = "txtMMharvest"
        Me.txtMMharvest.Size = New System.Drawing.Size(50, 20)
        Me.txtMMharvest.Text = "10"
        '
        'txtDDharvest
        '
        Me.txtDDharvest.Name = "txtDDharvest"
        Me.txtDDharvest.Size = New System.Drawing.Size(50, 20)
        Me.txtDDharvest.Text = "9"
        '
        'Label42
        '
        Me.Label42.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label42.AutoSize = True
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "Final drain"
        '
        'txtMMdrain
        '
        Me.txtMMdrain.Name = "txtMMdrain"
        Me.txtMMdrain.Size = New System.Drawing.Size(50, 20)
        Me.txtMMdrain.Text = "9"
        '
        'txtDDdrain
        '
        Me.txtDDdrain.Name = "txtDDdrain"
        Me.txtDDdrain.Size = New System.Drawing.Size(50, 20)
        Me.txtDDdrain.Text = "25"
        '
        'PanRice
        '
        Me.PanRice.Controls.Add(Me.ChkRiceDepth1)
        Me.PanRice.Controls.Add(Me.txtRiceDepth1)
        Me.PanRice.Controls.Add(Me.Label68)
        Me.PanRice.Controls.Add(Me.txtRiceDepth2)
        Me.PanRice.Location = New System.Drawing.Point(346, 56)
        Me.PanRice.Name = "PanRice"
        Me.PanRice.Size = New System.Drawing.Size(400, 60)
        '
        'ChkRiceDepth1
        '
        Me.ChkRiceDepth1.Location = New System.Drawing.Point(4, 6)
        Me.ChkRiceDepth1.Name = "ChkRiceDepth1"
        Me.ChkRiceDepth1.Size = New System.Drawing.Size(220, 17)
        Me.ChkRiceDepth1.Text = "Initial flood depth (m):"
        Me.ChkRiceDepth1.AutoSize = True
        '
        'txtRiceDepth1
        '
        Me.txtRiceDepth1.Location = New System.Drawing.Point(230, 4)
        Me.txtRiceDepth1.Name = "txtRiceDepth1"
        Me.txtRiceDepth1.Size = New System.Drawing.Size(60, 20)
        Me.txtRiceDepth1.Text = "0.1016"
        Me.txtRiceDepth1.Enabled = False
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(4, 34)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(220, 13)
        Me.Label68.Text = "Permanent flood depth (m):"
        Me.Label68.AutoSize = True
        '
        'txtRiceDepth2
        '
        Me.txtRiceDepth2.Location = New System.Drawing.Point(230, 30)
        Me.txtRiceDepth2.Name = "txtRiceDepth2"
        Me.txtRiceDepth2.Size = New System.Drawing.Size(60, 20)
        Me.txtRiceDepth2.Text = "0.1016"
        '
        'GrpRiceAppOptions
        '
        Me.GrpRiceAppOptions.Controls.Add(Me.ChkRiceSeed)
        Me.GrpRiceAppOptions.Controls.Add(Me.PanRiceSeed)
        Me.GrpRiceAppOptions.Location = New System.Drawing.Point(346, 126)
        Me.GrpRiceAppOptions.Name = "GrpRiceAppOptions"
        Me.GrpRiceAppOptions.Size = New System.Drawing.Size(400, 83)
        Me.GrpRiceAppOptions.Text = "Application"
        Me.GrpRiceAppOptions.TabStop = False
        '
        'ChkRiceSeed
        '
        Me.ChkRiceSeed.Location = New System.Drawing.Point(8, 22)
        Me.ChkRiceSeed.Name = "ChkRiceSeed"
        Me.ChkRiceSeed.Size = New System.Drawing.Size(300, 17)
        Me.ChkRiceSeed.Text = "Seed or seeding treatment (one application)"
        Me.ChkRiceSeed.AutoSize = True
        '
        'PanRiceSeed
        '
        Me.PanRiceSeed.Controls.Add(Me.ObnDrySeeding)
        Me.PanRiceSeed.Controls.Add(Me.ObnWaterSeeding)
        Me.PanRiceSeed.Location = New System.Drawing.Point(8, 46)
        Me.PanRiceSeed.Name = "PanRiceSeed"
        Me.PanRiceSeed.Size = New System.Drawing.Size(360, 26)
        Me.PanRiceSeed.Enabled = False
        '
        'ObnDrySeeding
        '
        Me.ObnDrySeeding.Location = New System.Drawing.Point(4, 4)
        Me.ObnDrySeeding.Name = "ObnDrySeeding"
        Me.ObnDrySeeding.Size = New System.Drawing.Size(120, 17)
        Me.ObnDrySeeding.Text = "Dry seeding"
        Me.ObnDrySeeding.AutoSize = True
        Me.ObnDrySeeding.Checked = True
        Me.ObnDrySeeding.TabStop = True
        '
        'ObnWaterSeeding
        '
        Me.ObnWaterSeeding.Location = New System.Drawing.Point(140, 4)
        Me.ObnWaterSeeding.Name = "ObnWaterSeeding"
        Me.ObnWaterSeeding.Size = New System.Drawing.Size(120, 17)
        Me.ObnWaterSeeding.Text = "Water seeding"
        Me.ObnWaterSeeding.AutoSize = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.CbxRiceDrift)
        Me.GroupBox7.Controls.Add(Me.TxtRiceDrift)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 296)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(740, 78)
        Me.GroupBox7.Text = "Drinking water assessment"
        Me.GroupBox7.TabStop = False
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(8, 24)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(200, 13)
        Me.Label47.Text = "Spray drift factor (rice):"
        Me.Label47.AutoSize = True
        '
        'CbxRiceDrift
        '
        Me.CbxRiceDrift.Items.AddRange(New Object() {"No drift (granular)", "Aerial, fine spray (404)", "Aerial, medium spray (941)", "Aerial, coarse spray (927)", "Ground, fine spray (404)", "Ground, medium spray (300)", "Ground, coarse spray (214)", "Aerial, buffer 0 ft (941)", "Aerial, buffer 25 ft (566)", "Aerial, buffer 50 ft (559)", "Aerial, buffer 100 ft (343)", "User-defined"})
        Me.CbxRiceDrift.Location = New System.Drawing.Point(214, 20)
        Me.CbxRiceDrift.Name = "CbxRiceDrift"
        Me.CbxRiceDrift.Size = New System.Drawing.Size(180, 21)
        Me.CbxRiceDrift.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'TxtRiceDrift
        '
        Me.TxtRiceDrift.Location = New System.Drawing.Point(400, 20)
        Me.TxtRiceDrift.Name = "TxtRiceDrift"
        Me.TxtRiceDrift.Size = New System.Drawing.Size(60, 20)
        Me.TxtRiceDrift.Enabled = False
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(8, 50)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(560, 13)
        Me.Label48.Text = "Used with the index reservoir (drinking water assessment) of the [Application] tab."
        Me.Label48.AutoSize = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.obnResidential)
        Me.GroupBox8.Controls.Add(Me.obnCommericalIndustrial)
        Me.GroupBox8.Controls.Add(Me.ChkGranular)
        Me.GroupBox8.Controls.Add(Me.ChkDry)
        Me.GroupBox8.Controls.Add(Me.chkAppExtent)
        Me.GroupBox8.Controls.Add(Me.ChkRTU)
        Me.GroupBox8.Controls.Add(Me.TxtRTUmass)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(640, 130)
        Me.GroupBox8.Text = "Urban use"
        Me.GroupBox8.TabStop = False
        '
        'obnResidential
        '
        Me.obnResidential.Location = New System.Drawing.Point(8, 22)
        Me.obnResidential.Name = "obnResidential"
        Me.obnResidential.Size = New System.Drawing.Size(140, 17)
        Me.obnResidential.Text = "Residential"
        Me.obnResidential.AutoSize = True
        Me.obnResidential.Checked = True
        Me.obnResidential.TabStop = True
        '
        'obnCommericalIndustrial
        '
        Me.obnCommericalIndustrial.Location = New System.Drawing.Point(154, 22)
        Me.obnCommericalIndustrial.Name = "obnCommericalIndustrial"
        Me.obnCommericalIndustrial.Size = New System.Drawing.Size(180, 17)
        Me.obnCommericalIndustrial.Text = "Commercial/industrial"
        Me.obnCommericalIndustrial.AutoSize = True
        '
        'ChkGranular
        '
        Me.ChkGranular.Location = New System.Drawing.Point(8, 48)
        Me.ChkGranular.Name = "ChkGranular"
        Me.ChkGranular.Size = New System.Drawing.Size(140, 17)
        Me.ChkGranular.Text = "Granular"
        Me.ChkGranular.AutoSize = True
        '
        'ChkDry
        '
        Me.ChkDry.Location = New System.Drawing.Point(154, 48)
        Me.ChkDry.Name = "ChkDry"
        Me.ChkDry.Size = New System.Drawing.Size(180, 17)
        Me.ChkDry.Text = "Dry formulation"
        Me.ChkDry.AutoSize = True
        '
        'chkAppExtent
        '
        Me.chkAppExtent.Location = New System.Drawing.Point(8, 74)
        Me.chkAppExtent.Name = "chkAppExtent"
        Me.chkAppExtent.Size = New System.Drawing.Size(460, 17)
        Me.chkAppExtent.Text = "Application extent adjustment for residential insecticide uses (treated area < 10%)"
        Me.chkAppExtent.AutoSize = True
        '
        'ChkRTU
        '
        Me.ChkRTU.Location = New System.Drawing.Point(8, 100)
        Me.ChkRTU.Name = "ChkRTU"
        Me.ChkRTU.Size = New System.Drawing.Size(320, 17)
        Me.ChkRTU.Text = "Ready-to-use product, mass per container (oz):"
        Me.ChkRTU.AutoSize = True
        '
        'TxtRTUmass
        '
        Me.TxtRTUmass.Location = New System.Drawing.Point(334, 98)
        Me.TxtRTUmass.Name = "TxtRTUmass"
        Me.TxtRTUmass.Size = New System.Drawing.Size(70, 20)
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label58)
        Me.GroupBox10.Controls.Add(Me.cbxApplicationMethod)
        Me.GroupBox10.Controls.Add(Me.btnUpdate)
        Me.GroupBox10.Controls.Add(Me.LblWidth)
        Me.GroupBox10.Controls.Add(Me.txtWGround)
        Me.GroupBox10.Controls.Add(Me.Label60)
        Me.GroupBox10.Controls.Add(Me.txtWWall)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 140)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(640, 80)
        Me.GroupBox10.Text = "Application method"
        Me.GroupBox10.TabStop = False
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(8, 24)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(120, 13)
        Me.Label58.Text = "Application method:"
        Me.Label58.AutoSize = True
        '
        'cbxApplicationMethod
        '
        Me.cbxApplicationMethod.Items.AddRange(New Object() {"Broadcast application (lawns)", "Application to paved areas", "Perimeter treatment", "Crack & crevice or spot treatment", "Foliar spray (ornamentals and trees)", "Area spray (mosquito control)", "----------", "(Bifenthrin) label changes and SW Regs", "(Other pyrethroids) 2013 label change and SW Regs", "(Fipronil) 2018 label change", "Customized application methods and mitigation options"})
        Me.cbxApplicationMethod.Location = New System.Drawing.Point(134, 20)
        Me.cbxApplicationMethod.Name = "cbxApplicationMethod"
        Me.cbxApplicationMethod.Size = New System.Drawing.Size(380, 21)
        Me.cbxApplicationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(520, 20)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(90, 23)
        Me.btnUpdate.Text = "Update..."
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'LblWidth
        '
        Me.LblWidth.Location = New System.Drawing.Point(8, 52)
        Me.LblWidth.Name = "LblWidth"
        Me.LblWidth.Size = New System.Drawing.Size(250, 13)
        Me.LblWidth.Text = "Perimeter treatment widths (ft): ground"
        Me.LblWidth.AutoSize = True
        Me.LblWidth.Enabled = False
        '
        'txtWGround
        '
        Me.txtWGround.Location = New System.Drawing.Point(264, 48)
        Me.txtWGround.Name = "txtWGround"
        Me.txtWGround.Size = New System.Drawing.Size(50, 20)
        Me.txtWGround.Text = "0"
        Me.txtWGround.Enabled = False
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(320, 52)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(40, 13)
        Me.Label60.Text = "wall"
        Me.Label60.AutoSize = True
        '
        'txtWWall
        '
        Me.txtWWall.Location = New System.Drawing.Point(366, 48)
        Me.txtWWall.Name = "txtWWall"
        Me.txtWWall.Size = New System.Drawing.Size(50, 20)
        Me.txtWWall.Text = "0"
        Me.txtWWall.Enabled = False
        '
        'GrpUrbanFs
        '
        Me.GrpUrbanFs.Controls.Add(Me.Label61)
        Me.GrpUrbanFs.Controls.Add(Me.txtf1t)
        Me.GrpUrbanFs.Controls.Add(Me.Label62)
        Me.GrpUrbanFs.Controls.Add(Me.txtf2t)
        Me.GrpUrbanFs.Controls.Add(Me.Label63)
        Me.GrpUrbanFs.Controls.Add(Me.txtf3t)
        Me.GrpUrbanFs.Controls.Add(Me.Label65)
        Me.GrpUrbanFs.Controls.Add(Me.txtf4t)
        Me.GrpUrbanFs.Controls.Add(Me.Label66)
        Me.GrpUrbanFs.Controls.Add(Me.txtftIMPby)
        Me.GrpUrbanFs.Location = New System.Drawing.Point(6, 230)
        Me.GrpUrbanFs.Name = "GrpUrbanFs"
        Me.GrpUrbanFs.Size = New System.Drawing.Size(640, 156)
        Me.GrpUrbanFs.Text = "Treated fractions (%)"
        Me.GrpUrbanFs.TabStop = False
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(8, 24)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(320, 13)
        Me.Label61.Text = "Pervious surface, without dry-weather runoff:"
        Me.Label61.AutoSize = True
        '
        'txtf1t
        '
        Me.txtf1t.Location = New System.Drawing.Point(334, 20)
        Me.txtf1t.Name = "txtf1t"
        Me.txtf1t.Size = New System.Drawing.Size(70, 20)
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(8, 50)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(320, 13)
        Me.Label62.Text = "Impervious surface, without dry-weather runoff:"
        Me.Label62.AutoSize = True
        '
        'txtf2t
        '
        Me.txtf2t.Location = New System.Drawing.Point(334, 46)
        Me.txtf2t.Name = "txtf2t"
        Me.txtf2t.Size = New System.Drawing.Size(70, 20)
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(8, 76)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(320, 13)
        Me.Label63.Text = "Pervious surface, with dry-weather runoff:"
        Me.Label63.AutoSize = True
        '
        'txtf3t
        '
        Me.txtf3t.Location = New System.Drawing.Point(334, 72)
        Me.txtf3t.Name = "txtf3t"
        Me.txtf3t.Size = New System.Drawing.Size(70, 20)
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(8, 102)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(320, 13)
        Me.Label65.Text = "Impervious surface, with dry-weather runoff:"
        Me.Label65.AutoSize = True
        '
        'txtf4t
        '
        Me.txtf4t.Location = New System.Drawing.Point(334, 98)
        Me.txtf4t.Name = "txtf4t"
        Me.txtf4t.Size = New System.Drawing.Size(70, 20)
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(8, 128)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(320, 13)
        Me.Label66.Text = "Impervious surface not connected to the gutter:"
        Me.Label66.AutoSize = True
        '
        'txtftIMPby
        '
        Me.txtftIMPby.Location = New System.Drawing.Point(334, 124)
        Me.txtftIMPby.Name = "txtftIMPby"
        Me.txtftIMPby.Size = New System.Drawing.Size(70, 20)
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.chkKdIMP)
        Me.GroupBox14.Controls.Add(Me.txtKdIMP)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 400)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(640, 52)
        Me.GroupBox14.Text = "Impervious surfaces"
        Me.GroupBox14.TabStop = False
        '
        'chkKdIMP
        '
        Me.chkKdIMP.Location = New System.Drawing.Point(8, 22)
        Me.chkKdIMP.Name = "chkKdIMP"
        Me.chkKdIMP.Size = New System.Drawing.Size(220, 17)
        Me.chkKdIMP.Text = "Kd on impervious surfaces (L/kg):"
        Me.chkKdIMP.AutoSize = True
        '
        'txtKdIMP
        '
        Me.txtKdIMP.Location = New System.Drawing.Point(234, 20)
        Me.txtKdIMP.Name = "txtKdIMP"
        Me.txtKdIMP.Size = New System.Drawing.Size(70, 20)
        Me.txtKdIMP.Enabled = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.chkKD)
        Me.GroupBox15.Controls.Add(Me.txtKD)
        Me.GroupBox15.Controls.Add(Me.ChkBLM)
        Me.GroupBox15.Controls.Add(Me.chkSpatial)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(640, 104)
        Me.GroupBox15.Text = "Watershed options"
        Me.GroupBox15.TabStop = False
        '
        'chkKD
        '
        Me.chkKD.Location = New System.Drawing.Point(8, 22)
        Me.chkKD.Name = "chkKD"
        Me.chkKD.Size = New System.Drawing.Size(260, 17)
        Me.chkKD.Text = "User-specified KD values (soil,water):"
        Me.chkKD.AutoSize = True
        '
        'txtKD
        '
        Me.txtKD.Location = New System.Drawing.Point(274, 20)
        Me.txtKD.Name = "txtKD"
        Me.txtKD.Size = New System.Drawing.Size(100, 20)
        Me.txtKD.Text = "501,15849"
        Me.txtKD.Enabled = False
        '
        'ChkBLM
        '
        Me.ChkBLM.Location = New System.Drawing.Point(8, 48)
        Me.ChkBLM.Name = "ChkBLM"
        Me.ChkBLM.Size = New System.Drawing.Size(400, 17)
        Me.ChkBLM.Text = "Biotic Ligand Model (BLM) scaling of water concentrations"
        Me.ChkBLM.AutoSize = True
        Me.ChkBLM.Enabled = False
        '
        'chkSpatial
        '
        Me.chkSpatial.Location = New System.Drawing.Point(8, 74)
        Me.chkSpatial.Name = "chkSpatial"
        Me.chkSpatial.Size = New System.Drawing.Size(400, 17)
        Me.chkSpatial.Text = "Spatial modeling (pesticide use by site)"
        Me.chkSpatial.AutoSize = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label25)
        Me.GroupBox6.Controls.Add(Me.cbxSedimentBasinScenario)
        Me.GroupBox6.Controls.Add(Me.BtnEditSedimentBasin)
        Me.GroupBox6.Controls.Add(Me.ChkSDB)
        Me.GroupBox6.Controls.Add(Me.GrpSDB)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 110)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(640, 175)
        Me.GroupBox6.Text = "Sediment basin"
        Me.GroupBox6.TabStop = False
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(200, 13)
        Me.Label25.Text = "Sediment basin scenario:"
        Me.Label25.AutoSize = True
        '
        'cbxSedimentBasinScenario
        '
        Me.cbxSedimentBasinScenario.Location = New System.Drawing.Point(214, 20)
        Me.cbxSedimentBasinScenario.Name = "cbxSedimentBasinScenario"
        Me.cbxSedimentBasinScenario.Size = New System.Drawing.Size(200, 21)
        Me.cbxSedimentBasinScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'BtnEditSedimentBasin
        '
        Me.BtnEditSedimentBasin.Location = New System.Drawing.Point(420, 20)
        Me.BtnEditSedimentBasin.Name = "BtnEditSedimentBasin"
        Me.BtnEditSedimentBasin.Size = New System.Drawing.Size(70, 23)
        Me.BtnEditSedimentBasin.Text = "Edit..."
        Me.BtnEditSedimentBasin.UseVisualStyleBackColor = True
        '
        'ChkSDB
        '
        Me.ChkSDB.Location = New System.Drawing.Point(8, 50)
        Me.ChkSDB.Name = "ChkSDB"
        Me.ChkSDB.Size = New System.Drawing.Size(300, 17)
        Me.ChkSDB.Text = "Sediment basin below the field"
        Me.ChkSDB.AutoSize = True
        '
        'GrpSDB
        '
        Me.GrpSDB.Controls.Add(Me.Label29)
        Me.GrpSDB.Controls.Add(Me.TxtSDBdepth)
        Me.GrpSDB.Controls.Add(Me.Label31)
        Me.GrpSDB.Controls.Add(Me.TxtSDBRatio)
        Me.GrpSDB.Controls.Add(Me.Label33)
        Me.GrpSDB.Controls.Add(Me.CbxSDBMod)
        Me.GrpSDB.Controls.Add(Me.ChkSOLlimit)
        Me.GrpSDB.Location = New System.Drawing.Point(8, 74)
        Me.GrpSDB.Name = "GrpSDB"
        Me.GrpSDB.Size = New System.Drawing.Size(600, 90)
        Me.GrpSDB.Enabled = False
        Me.GrpSDB.TabStop = False
        Me.GrpSDB.Text = "Basin"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(150, 13)
        Me.Label29.Text = "Depth (m):"
        Me.Label29.AutoSize = True
        '
        'TxtSDBdepth
        '
        Me.TxtSDBdepth.Location = New System.Drawing.Point(164, 20)
        Me.TxtSDBdepth.Name = "TxtSDBdepth"
        Me.TxtSDBdepth.Size = New System.Drawing.Size(60, 20)
        Me.TxtSDBdepth.Text = "1"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(230, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(150, 13)
        Me.Label31.Text = "Area ratio to field:"
        Me.Label31.AutoSize = True
        '
        'TxtSDBRatio
        '
        Me.TxtSDBRatio.Location = New System.Drawing.Point(386, 20)
        Me.TxtSDBRatio.Name = "TxtSDBRatio"
        Me.TxtSDBRatio.Size = New System.Drawing.Size(60, 20)
        Me.TxtSDBRatio.Text = "0.01"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 50)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(150, 13)
        Me.Label33.Text = "Template:"
        Me.Label33.AutoSize = True
        '
        'CbxSDBMod
        '
        Me.CbxSDBMod.Items.AddRange(New Object() {"(none)", "CURES 2009, lambda 1", "CURES 2009, lambda 2", "----------", "CURES 2007, lambda 1", "CURES 2007, lambda 2"})
        Me.CbxSDBMod.Location = New System.Drawing.Point(164, 46)
        Me.CbxSDBMod.Name = "CbxSDBMod"
        Me.CbxSDBMod.Size = New System.Drawing.Size(240, 21)
        Me.CbxSDBMod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ChkSOLlimit
        '
        Me.ChkSOLlimit.Location = New System.Drawing.Point(410, 48)
        Me.ChkSOLlimit.Name = "ChkSOLlimit"
        Me.ChkSOLlimit.Size = New System.Drawing.Size(150, 17)
        Me.ChkSOLlimit.Text = "Solubility limit"
        Me.ChkSOLlimit.AutoSize = True
        '
        'chkVFS
        '
        Me.chkVFS.Location = New System.Drawing.Point(8, 8)
        Me.chkVFS.Name = "chkVFS"
        Me.chkVFS.Size = New System.Drawing.Size(300, 17)
        Me.chkVFS.Text = "Vegetative filter strip (VFS)"
        Me.chkVFS.AutoSize = True
        Me.chkVFS.Enabled = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.obnVFS)
        Me.GroupBox2.Controls.Add(Me.obnVDD)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.txtVL)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtVFScon)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtVFSch)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtFres)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.txtFthr)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.cbxRegression)
        Me.GroupBox2.Controls.Add(Me.ChkVfsmodQuickRun)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(640, 182)
        Me.GroupBox2.Text = "Vegetative filter strip"
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Enabled = False
        '
        'obnVFS
        '
        Me.obnVFS.Location = New System.Drawing.Point(8, 22)
        Me.obnVFS.Name = "obnVFS"
        Me.obnVFS.Size = New System.Drawing.Size(200, 17)
        Me.obnVFS.Text = "VFSMOD"
        Me.obnVFS.AutoSize = True
        Me.obnVFS.Checked = True
        Me.obnVFS.TabStop = True
        '
        'obnVDD
        '
        Me.obnVDD.Location = New System.Drawing.Point(214, 22)
        Me.obnVDD.Name = "obnVDD"
        Me.obnVDD.Size = New System.Drawing.Size(250, 17)
        Me.obnVDD.Text = "Vegetated drainage ditch (VDD)"
        Me.obnVDD.AutoSize = True
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 50)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(260, 13)
        Me.Label23.Text = "Along flow direction: length (ft) ="
        Me.Label23.AutoSize = True
        '
        'txtVL
        '
        Me.txtVL.Location = New System.Drawing.Point(274, 46)
        Me.txtVL.Name = "txtVL"
        Me.txtVL.Size = New System.Drawing.Size(60, 20)
        Me.txtVL.Text = "10"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(260, 13)
        Me.Label8.Text = "Section 2: runoff fraction ="
        Me.Label8.AutoSize = True
        '
        'txtVFScon
        '
        Me.txtVFScon.Location = New System.Drawing.Point(274, 72)
        Me.txtVFScon.Name = "txtVFScon"
        Me.txtVFScon.Size = New System.Drawing.Size(60, 20)
        Me.txtVFScon.Text = "0"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(340, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 13)
        Me.Label9.Text = "channelized fraction ="
        Me.Label9.AutoSize = True
        '
        'txtVFSch
        '
        Me.txtVFSch.Location = New System.Drawing.Point(506, 72)
        Me.txtVFSch.Name = "txtVFSch"
        Me.txtVFSch.Size = New System.Drawing.Size(60, 20)
        Me.txtVFSch.Text = "0"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 102)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(260, 13)
        Me.Label16.Text = "fres(0-1) ="
        Me.Label16.AutoSize = True
        '
        'txtFres
        '
        Me.txtFres.Location = New System.Drawing.Point(274, 98)
        Me.txtFres.Name = "txtFres"
        Me.txtFres.Size = New System.Drawing.Size(60, 20)
        Me.txtFres.Text = "0"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(340, 102)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(160, 13)
        Me.Label17.Text = "fthr(0-1) ="
        Me.Label17.AutoSize = True
        '
        'txtFthr
        '
        Me.txtFthr.Location = New System.Drawing.Point(506, 98)
        Me.txtFthr.Name = "txtFthr"
        Me.txtFthr.Size = New System.Drawing.Size(60, 20)
        Me.txtFthr.Text = "0.4"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 128)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(260, 13)
        Me.Label26.Text = "Regression for pesticide reduction:"
        Me.Label26.AutoSize = True
        '
        'cbxRegression
        '
        Me.cbxRegression.Items.AddRange(New Object() {"Sabbagh et al. (2009)", "Reichenberger et al. (2019)", "high-Kd >200 (dQ and dE)", "high-Kd >200 (Fph and dE)"})
        Me.cbxRegression.Location = New System.Drawing.Point(274, 124)
        Me.cbxRegression.Name = "cbxRegression"
        Me.cbxRegression.Size = New System.Drawing.Size(250, 21)
        Me.cbxRegression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'ChkVfsmodQuickRun
        '
        Me.ChkVfsmodQuickRun.Location = New System.Drawing.Point(8, 152)
        Me.ChkVfsmodQuickRun.Name = "ChkVfsmodQuickRun"
        Me.ChkVfsmodQuickRun.Size = New System.Drawing.Size(300, 17)
        Me.ChkVfsmodQuickRun.Text = "VFSMOD quick run"
        Me.ChkVfsmodQuickRun.AutoSize = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtWB)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtchside)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtSLP)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtMNGN)
        Me.GroupBox3.Controls.Add(Me.CheckBox2)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 260)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(640, 156)
        Me.GroupBox3.Text = "Vegetated drainage ditch"
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Enabled = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(260, 13)
        Me.Label2.Text = "Ditch dimensions: bottom width (ft) ="
        Me.Label2.AutoSize = True
        '
        'txtWB
        '
        Me.txtWB.Location = New System.Drawing.Point(274, 20)
        Me.txtWB.Name = "txtWB"
        Me.txtWB.Size = New System.Drawing.Size(60, 20)
        Me.txtWB.Text = "0.5"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(260, 13)
        Me.Label5.Text = "side slope (H:V) ="
        Me.Label5.AutoSize = True
        '
        'txtchside
        '
        Me.txtchside.Location = New System.Drawing.Point(274, 46)
        Me.txtchside.Name = "txtchside"
        Me.txtchside.Size = New System.Drawing.Size(60, 20)
        Me.txtchside.Text = "2.5"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(260, 13)
        Me.Label13.Text = "slope (%) ="
        Me.Label13.AutoSize = True
        '
        'txtSLP
        '
        Me.txtSLP.Location = New System.Drawing.Point(274, 72)
        Me.txtSLP.Name = "txtSLP"
        Me.txtSLP.Size = New System.Drawing.Size(60, 20)
        Me.txtSLP.Text = "3"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 102)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(260, 13)
        Me.Label14.Text = "Manning's n ="
        Me.Label14.AutoSize = True
        '
        'txtMNGN
        '
        Me.txtMNGN.Location = New System.Drawing.Point(274, 98)
        Me.txtMNGN.Name = "txtMNGN"
        Me.txtMNGN.Size = New System.Drawing.Size(60, 20)
        Me.txtMNGN.Text = "0.1"
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(8, 126)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(300, 17)
        Me.CheckBox2.Text = "Default vegetated ditch"
        Me.CheckBox2.AutoSize = True
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(6, 6)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(700, 470)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LblSTAT)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.txtEEC00)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.txtEEC01)
        Me.GroupBox4.Controls.Add(Me.ChkShowLegend)
        Me.GroupBox4.Location = New System.Drawing.Point(716, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(276, 130)
        Me.GroupBox4.Text = "Result"
        Me.GroupBox4.TabStop = False
        '
        'LblSTAT
        '
        Me.LblSTAT.Location = New System.Drawing.Point(8, 24)
        Me.LblSTAT.Name = "LblSTAT"
        Me.LblSTAT.Size = New System.Drawing.Size(200, 13)
        Me.LblSTAT.Text = "1-in-10-year RQ:"
        Me.LblSTAT.AutoSize = True
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 50)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(110, 13)
        Me.Label27.Text = "water column"
        Me.Label27.AutoSize = True
        '
        'txtEEC00
        '
        Me.txtEEC00.Location = New System.Drawing.Point(124, 46)
        Me.txtEEC00.Name = "txtEEC00"
        Me.txtEEC00.Size = New System.Drawing.Size(120, 20)
        Me.txtEEC00.ReadOnly = True
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 76)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(110, 13)
        Me.Label28.Text = "benthic"
        Me.Label28.AutoSize = True
        '
        'txtEEC01
        '
        Me.txtEEC01.Location = New System.Drawing.Point(124, 72)
        Me.txtEEC01.Name = "txtEEC01"
        Me.txtEEC01.Size = New System.Drawing.Size(120, 20)
        Me.txtEEC01.ReadOnly = True
        '
        'ChkShowLegend
        '
        Me.ChkShowLegend.Location = New System.Drawing.Point(8, 100)
        Me.ChkShowLegend.Name = "ChkShowLegend"
        Me.ChkShowLegend.Size = New System.Drawing.Size(200, 17)
        Me.ChkShowLegend.Text = "Show legend"
        Me.ChkShowLegend.AutoSize = True
        Me.ChkShowLegend.Checked = True
        '
        'ChkChronic
        '
        Me.ChkChronic.Location = New System.Drawing.Point(716, 150)
        Me.ChkChronic.Name = "ChkChronic"
        Me.ChkChronic.Size = New System.Drawing.Size(200, 17)
        Me.ChkChronic.Text = "Chronic toxicity"
        Me.ChkChronic.AutoSize = True
        '
        'GrpChronic
        '
        Me.GrpChronic.Controls.Add(Me.Label35)
        Me.GrpChronic.Controls.Add(Me.TxtToxC_water)
        Me.GrpChronic.Controls.Add(Me.txtMA_water)
        Me.GrpChronic.Controls.Add(Me.Label30)
        Me.GrpChronic.Controls.Add(Me.TxtToxC_benthic)
        Me.GrpChronic.Controls.Add(Me.txtMA_benthic)
        Me.GrpChronic.Controls.Add(Me.CbxTOXCSED_Unit)
        Me.GrpChronic.Controls.Add(Me.BtnPlot_Update)
        Me.GrpChronic.Location = New System.Drawing.Point(716, 174)
        Me.GrpChronic.Name = "GrpChronic"
        Me.GrpChronic.Size = New System.Drawing.Size(276, 132)
        Me.GrpChronic.Text = "Chronic toxicity"
        Me.GrpChronic.TabStop = False
        Me.GrpChronic.Enabled = False
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 24)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(150, 13)
        Me.Label35.Text = "Water: toxicity (ppb), days:"
        Me.Label35.AutoSize = True
        '
        'TxtToxC_water
        '
        Me.TxtToxC_water.Location = New System.Drawing.Point(164, 20)
        Me.TxtToxC_water.Name = "TxtToxC_water"
        Me.TxtToxC_water.Size = New System.Drawing.Size(50, 20)
        '
        'txtMA_water
        '
        Me.txtMA_water.Location = New System.Drawing.Point(220, 20)
        Me.txtMA_water.Name = "txtMA_water"
        Me.txtMA_water.Size = New System.Drawing.Size(40, 20)
        Me.txtMA_water.Text = "21"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 50)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(150, 13)
        Me.Label30.Text = "Benthic: toxicity, days:"
        Me.Label30.AutoSize = True
        '
        'TxtToxC_benthic
        '
        Me.TxtToxC_benthic.Location = New System.Drawing.Point(164, 46)
        Me.TxtToxC_benthic.Name = "TxtToxC_benthic"
        Me.TxtToxC_benthic.Size = New System.Drawing.Size(50, 20)
        '
        'txtMA_benthic
        '
        Me.txtMA_benthic.Location = New System.Drawing.Point(220, 46)
        Me.txtMA_benthic.Name = "txtMA_benthic"
        Me.txtMA_benthic.Size = New System.Drawing.Size(40, 20)
        '
        'CbxTOXCSED_Unit
        '
        Me.CbxTOXCSED_Unit.Items.AddRange(New Object() {"µg/L (pore water)", "µg/kg (dry sediment)", "µg/kg (organic carbon)"})
        Me.CbxTOXCSED_Unit.Location = New System.Drawing.Point(8, 72)
        Me.CbxTOXCSED_Unit.Name = "CbxTOXCSED_Unit"
        Me.CbxTOXCSED_Unit.Size = New System.Drawing.Size(150, 21)
        Me.CbxTOXCSED_Unit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'BtnPlot_Update
        '
        Me.BtnPlot_Update.Location = New System.Drawing.Point(8, 98)
        Me.BtnPlot_Update.Name = "BtnPlot_Update"
        Me.BtnPlot_Update.Size = New System.Drawing.Size(100, 23)
        Me.BtnPlot_Update.Text = "Update plot"
        Me.BtnPlot_Update.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(10, 10)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 23)
        Me.Button2.Text = "METadj"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BtnOpenChannel
        '
        Me.BtnOpenChannel.Location = New System.Drawing.Point(120, 10)
        Me.BtnOpenChannel.Name = "BtnOpenChannel"
        Me.BtnOpenChannel.Size = New System.Drawing.Size(140, 23)
        Me.BtnOpenChannel.Text = "Open channel test"
        Me.BtnOpenChannel.UseVisualStyleBackColor = True
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ToolStripSeparator1, Me.MenuSavePWC200, Me.MenuSaveSWI, Me.ToolStripSeparator2, Me.MenuImportAI, Me.MenuInputLib, Me.MenuDeleteChemical, Me.ToolStripSeparator3, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "File"
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.Text = "Load Inputs..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Text = "Save Inputs..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'MenuSavePWC200
        '
        Me.MenuSavePWC200.Name = "MenuSavePWC200"
        Me.MenuSavePWC200.Text = "Save Inputs for PWC 2.00..."
        '
        'MenuSaveSWI
        '
        Me.MenuSaveSWI.Name = "MenuSaveSWI"
        Me.MenuSaveSWI.Text = "Save Inputs for SWI..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'MenuImportAI
        '
        Me.MenuImportAI.Name = "MenuImportAI"
        Me.MenuImportAI.Text = "Add an Active Ingredient..."
        '
        'MenuInputLib
        '
        Me.MenuInputLib.Name = "MenuInputLib"
        Me.MenuInputLib.Text = "Input Library..."
        '
        'MenuDeleteChemical
        '
        Me.MenuDeleteChemical.Name = "MenuDeleteChemical"
        Me.MenuDeleteChemical.Text = "Delete the Chemical"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'MenuModel4EEC
        '
        Me.MenuModel4EEC.Name = "MenuModel4EEC"
        Me.MenuModel4EEC.Text = "EEC Only"
        Me.MenuModel4EEC.CheckOnClick = True
        '
        'RateCalculatorToolStripMenuItem1
        '
        Me.RateCalculatorToolStripMenuItem1.Name = "RateCalculatorToolStripMenuItem1"
        Me.RateCalculatorToolStripMenuItem1.Text = "Rate Calculator"
        '
        'MenuSeed
        '
        Me.MenuSeed.Name = "MenuSeed"
        Me.MenuSeed.Text = "Seed Rate Calculator"
        Me.MenuSeed.Enabled = False
        '
        'MenuBLM
        '
        Me.MenuBLM.Name = "MenuBLM"
        Me.MenuBLM.Text = "BLM"
        Me.MenuBLM.Enabled = False
        '
        'MenuViewVFSsum
        '
        Me.MenuViewVFSsum.Name = "MenuViewVFSsum"
        Me.MenuViewVFSsum.Text = "VFS Summary"
        '
        'MenuDevOptions
        '
        Me.MenuDevOptions.Name = "MenuDevOptions"
        Me.MenuDevOptions.Text = "Developer Options"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewHelpToolStripMenuItem, Me.menuUpdate, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ViewHelpToolStripMenuItem
        '
        Me.ViewHelpToolStripMenuItem.Name = "ViewHelpToolStripMenuItem"
        Me.ViewHelpToolStripMenuItem.Text = "View Help"
        '
        'menuUpdate
        '
        Me.menuUpdate.Name = "menuUpdate"
        Me.menuUpdate.Text = "Check for Updates"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'FrmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1184, 690)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.BtnRunOnly)
        Me.Controls.Add(Me.ChkShowMitigation)
        Me.Controls.Add(Me.pgbVFSMOD)
        Me.Controls.Add(Me.lblETC)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmMain"
        Me.Text = "PREM"
        CType(Me.DgvInputs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvApps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpChronic.ResumeLayout(False)
        Me.GrpChronic.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GrpSDB.ResumeLayout(False)
        Me.GrpSDB.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GrpUrbanFs.ResumeLayout(False)
        Me.GrpUrbanFs.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.PanRiceSeed.ResumeLayout(False)
        Me.PanRiceSeed.PerformLayout()
        Me.GrpRiceAppOptions.ResumeLayout(False)
        Me.GrpRiceAppOptions.PerformLayout()
        Me.PanRice.ResumeLayout(False)
        Me.PanRice.PerformLayout()
        Me.tlp_Flood.ResumeLayout(False)
        Me.tlp_Flood.PerformLayout()
        Me.GrpRiceCalendar.ResumeLayout(False)
        Me.GrpRiceCalendar.PerformLayout()
        Me.GrpBMP4Ag.ResumeLayout(False)
        Me.GrpBMP4Ag.PerformLayout()
        Me.grpPRZMinputs.ResumeLayout(False)
        Me.grpPRZMinputs.PerformLayout()
        Me.TpgAgMethodComplex.ResumeLayout(False)
        Me.TpgAgMethodComplex.PerformLayout()
        Me.TpgAgMethodSimple.ResumeLayout(False)
        Me.TpgAgMethodSimple.PerformLayout()
        Me.TclAgMethod.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GrpDefault_DtD.ResumeLayout(False)
        Me.GrpDefault_DtD.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.grpRATE.ResumeLayout(False)
        Me.grpRATE.PerformLayout()
        Me.tpgDtD.ResumeLayout(False)
        Me.tpgDtD.PerformLayout()
        Me.tpgHighrisk.ResumeLayout(False)
        Me.tpgHighrisk.PerformLayout()
        Me.TclApplication.ResumeLayout(False)
        Me.grpReceivingWaterScenario.ResumeLayout(False)
        Me.grpReceivingWaterScenario.PerformLayout()
        Me.grpUsePattern.ResumeLayout(False)
        Me.grpUsePattern.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpgDevOptions.ResumeLayout(False)
        Me.tpgDevOptions.PerformLayout()
        Me.tpgPlot.ResumeLayout(False)
        Me.tpgPlot.PerformLayout()
        Me.tpgMitigation.ResumeLayout(False)
        Me.tpgMitigation.PerformLayout()
        Me.tpgWatershed.ResumeLayout(False)
        Me.tpgWatershed.PerformLayout()
        Me.tpgUrban.ResumeLayout(False)
        Me.tpgUrban.PerformLayout()
        Me.tpgRice.ResumeLayout(False)
        Me.tpgRice.PerformLayout()
        Me.tpgAg.ResumeLayout(False)
        Me.tpgAg.PerformLayout()
        Me.tpgApplication.ResumeLayout(False)
        Me.tpgApplication.PerformLayout()
        Me.tpgChemistry.ResumeLayout(False)
        Me.tpgChemistry.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
