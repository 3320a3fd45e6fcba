' Declares the state of a Windows Forms window: WithEvents controls (radio buttons, text boxes,
' check boxes, combo boxes, buttons, tab page, group boxes, a progress bar and a background
' worker) plus many class-level fields for chemical property values, column indices, application
' settings, crop dates and executable paths. The class is Partial, so every other declaration of
' RegEva_main compiles into the same type and can read and write these fields directly, while the
' Public ones are also reachable from other classes through a form instance. No code here assigns
' anything, so every field starts at its type's default until other members set it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegEva_main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as IContainer; nothing here assigns it, so it stays Nothing until other code creates
    ''' the container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on this field attach automatically, and
    ''' assigning a new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents obnVFSMOD As System.Windows.Forms.RadioButton
    Friend WithEvents obnVDD As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnReceivingWater As System.Windows.Forms.Button
    Friend WithEvents cbxDrift As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkKD As System.Windows.Forms.CheckBox
    Friend WithEvents RateCalculatorToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblParaNote As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtKOC_SPME As System.Windows.Forms.TextBox
    Friend WithEvents chkKOC_SPME As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents pgbVFSMOD As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' A BackgroundWorker runs its DoWork handler on a thread-pool thread; ProgressChanged and
    ''' RunWorkerCompleted are raised on the UI thread when RunWorkerAsync is called from it, which
    ''' is where controls may be updated.
    ''' </summary>
    Friend WithEvents bgwVFSMOD As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblETC As System.Windows.Forms.Label
    Friend WithEvents chkVFSLUO As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpatial As System.Windows.Forms.CheckBox
    Friend WithEvents menuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtFthr As System.Windows.Forms.TextBox
    Friend WithEvents txtFres As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbxRegression As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtHEATHenry As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDAIR As System.Windows.Forms.TextBox
    Friend WithEvents txtHENRY As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtKD As System.Windows.Forms.TextBox
    Friend WithEvents grpVolatilization As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtModifyPCA As System.Windows.Forms.TextBox
    Friend WithEvents chkVOC As System.Windows.Forms.CheckBox
    Friend WithEvents chkModifyPCA As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkShank As System.Windows.Forms.CheckBox
    Friend WithEvents txtShankDepth As System.Windows.Forms.TextBox
    Friend WithEvents txtTarpCutDay As System.Windows.Forms.TextBox
    Friend WithEvents chkTarp As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Public Integer that starts at 0 until code assigns it.
    ''' </summary>
    Public dialog_normalclose As Integer
    ''' <summary>
    ''' Dim at class level makes these Private; arrays declared without bounds are Nothing until a
    ''' ReDim or assignment gives them storage.
    ''' </summary>
    Dim PROPVAR() As String
    Dim PROPDES() As String
    Dim CHEMNAMEs() As String

    Dim DatabasePathName As String
    Dim strUsePattern As String
    Dim strPREM As String
    Dim CHEMNAME_P As String
    Dim Version As String
    Dim PRZMMetFile As String
    ''' <summary>
    ''' A DAO database object reference; it is Nothing until a database is opened and assigned.
    ''' </summary>
    Dim dbase As DAO.Database
    Dim UseInterval As Integer
    Dim UseHolding As Integer
    Dim BIG As Integer
    Dim DD1stAPP As Integer
    Dim MM1stAPP As Integer
    Dim nDeg As Integer
    Dim dayRunoffRestriction As Integer
    Dim UseInterval_YEAR As Integer
    Dim totApps As Integer
    Dim AFIELD As Single
    Dim UseRate As Single
    Dim UseConc As Single
    ''' <summary>
    ''' Two-dimensional Single arrays with no bounds yet, so indexing them before a ReDim raises a
    ''' NullReferenceException.
    ''' </summary>
    Dim PROPD(,) As Single
    Dim RQ(,) As Single
    Dim focSED As Single
    Dim Ksat1 As Single
    Dim OC1 As Single
    Dim SAND1 As Single
    Dim CLAY1 As Single
    ''' <summary>
    ''' In Visual Basic one As clause applies to every name in the list, so SOL, KOC, HYDRO, AERO,
    ''' ANAER and FD are all Single and start at 0.
    ''' </summary>
    Public SOL, KOC, HYDRO, AERO, ANAER, FD As Single
    ''' <summary>
    ''' Same rule as above: all six names here are Public Single fields.
    ''' </summary>
    Public AERO_W, ANAER_W, MWT, VP, AQPHOT, SPHOT As Single
    Dim KDsoil As Single
    Dim KDwater As Single
    Dim blnSEDReporting As Boolean
    Dim blnRQModeling As Boolean
    Dim blnCoastUsePattern As Boolean
    Dim blnSedToxEstimate As Boolean
    Dim blnRunoffRestriction As Boolean
    ''' <summary>
    ''' All 25 names in this list share the single As Integer clause, so each is a Private Integer
    ''' starting at 0.
    ''' </summary>
    Dim nPROPinDB, nPROPaux, colSOL, colKOC, colHYDRO, colAERO, colANAER, colFD, colAERO_W, colANAER_W, colTOX, colTOXSED, colTOXSED_UNIT, colMWT, colVP, colAQPHOT, colSPHOT, colDKW, colDKD, colDKP, colDKH, colDKS, colDKF, colHENRY, colHEATHenry As Integer
    Dim reportID2 As Integer

    ''' <summary>
    ''' Public Single fields readable and writable from outside the form; each is 0 until assigned.
    ''' </summary>
    Public f1 As Single
    Public f2 As Single
    Public f3 As Single
    Public f4 As Single
    Public f1t As Single
    Public f2t As Single
    Public f3t As Single
    Public f4t As Single
    Public ftIMPby As Single
    Public KdIMP As Single

    ''' <summary>
    ''' Public Integer fields defaulting to 0 until assigned.
    ''' </summary>
    Public RelDayEndHold As Integer
    Public RelDayFinalDrain As Integer
    Public RelDayMature As Integer
    Public RelDayHarvest As Integer
    ''' <summary>
    ''' Public Single fields that start at 0.
    ''' </summary>
    Public RiceWaterDepth As Single
    Public RiceCoverage As Single

    Dim strModelStatus As String
    Dim resVVWMp As String
    Dim resVVWMd As String
    Dim APPPath As String
    ''' <summary>
    ''' All three names take the trailing As String, so each is a String that is Nothing until
    ''' assigned.
    ''' </summary>
    Dim exeVVWM As String, exePFAM As String, exePFAMpost As String
    Dim EMD As String 'Emergence day
    Dim EMM As String 'Emergence month
    Dim MAD As String 'Maturity day
    Dim MAM As String 'Maturity month
    Dim HAD As String 'Harvest day
    Dim HAM As String 'Harvest month

    ''' <summary>
    ''' Public String that is Nothing until assigned.
    ''' </summary>
    Public exePRZM As String
    Public DEPI As Single   'user input for tillage depth
    Public APPEFF As Single 'application eff
    Public DRIFTFRC As Single 'Spray drift fraction
    Public FEXTRC As Single
    Public PLVKRT As Single 'Plant surface loss rate constant for volatilization, 1/day
    Public PLDKRT As Single 'Plant surface loss rate constant for washoff, 1/day
    Public UPTKF As Single 'Crop uptake fraction of all the pesticide available for root zone uptake
    Public TBAND As Single 'Band width for the band application
    Public CAM As Integer 'Chemical application by incorporation with tillage implement
    ''' <summary>
    ''' Integer defaults to 0, so until code assigns it the field holds the first value its comment
    ''' lists.
    ''' </summary>
    Public UseApps As Integer  '0: use PRZM default, 1: users input
    ''' <summary>
    ''' Also starts at 0, which is the first value listed in its comment.
    ''' </summary>
    Public UsePattern As Integer '0: single ,1: Interval, 2: holding time

    ''' <summary>
    ''' Public Integer fields defaulting to 0.
    ''' </summary>
    Public IPSCND As Integer 'Pesticide sequence number
    Public DAYS As Integer
End Class
