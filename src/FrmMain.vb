' Declares the Windows Forms controls and the form-level state of this window; no methods are
' defined here. The controls are declared WithEvents so that methods can attach to their events
' through Handles clauses. The other fields hold numeric properties, column numbers, flags,
' counts, path strings and an Access DAO database handle, for methods to read and set. No field
' has an initializer, so each one starts at its type's default value.
Imports System.IO
Imports System.Runtime.InteropServices
Imports DAO = Microsoft.Office.Interop.Access.Dao

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this form bind to each control's events with Handles clauses.
    ''' These lines only declare references, so each control field stays Nothing until something
    ''' assigns an instance to it.
    ''' </summary>
    Friend WithEvents DgvInputs As System.Windows.Forms.DataGridView
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MenuDeleteChemical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Chkf3_DtD As System.Windows.Forms.CheckBox
    Friend WithEvents TxtDtD_RTUmass As System.Windows.Forms.TextBox
    Friend WithEvents ChkDtD_RTU As System.Windows.Forms.CheckBox
    Friend WithEvents LblDtD_f2QA As System.Windows.Forms.LinkLabel
    Friend WithEvents TxtSMILES As System.Windows.Forms.TextBox
    Friend WithEvents LblLinkSMILES As System.Windows.Forms.LinkLabel
    Friend WithEvents TxtHENRY As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TxtLogKow As System.Windows.Forms.TextBox
    Friend WithEvents TxtDENSITY As System.Windows.Forms.TextBox
    Friend WithEvents TxtHEATHenry As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents BtnHENRY As System.Windows.Forms.Button
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtRiceDepth2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDDseed As System.Windows.Forms.TextBox
    Friend WithEvents txtMMseed As System.Windows.Forms.TextBox
    Friend WithEvents PanRiceSeed As System.Windows.Forms.Panel
    Friend WithEvents BtnRunOnly As System.Windows.Forms.Button
    Friend WithEvents MenuModel4EEC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LblSTAT As System.Windows.Forms.Label
    Friend WithEvents MenuInputLib As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CbxTOXCSED_Unit As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents LblRiceData As System.Windows.Forms.Label
    Friend WithEvents ObnWaterbody_DWA As System.Windows.Forms.RadioButton
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents CbxRiceDrift As System.Windows.Forms.ComboBox
    Friend WithEvents TxtRiceDrift As System.Windows.Forms.TextBox
    Friend WithEvents ChkRiceDepth1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents PanRice As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents ChkDefault_DtD As System.Windows.Forms.CheckBox
    Friend WithEvents GrpDefault_DtD As System.Windows.Forms.GroupBox
    Friend WithEvents TxtUseArea_DtD As System.Windows.Forms.TextBox
    Friend WithEvents LblUseArea As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkSCNdwv4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' These are Public, so code outside the form can read and write them directly. With no
    ''' initializer, each starts at 0.
    ''' </summary>
    Public BIG As Integer
    Public START_YEAR As Integer ' adding this - 7/11/02
    Public END_YEAR As Integer   ' adding this - 7/11/02
    Public YEARS As Integer

    ' For all viewers
    Private PROPVAR() As String
    ''' <summary>
    ''' These arrays are declared without bounds, so they are Nothing until ReDim or an assignment
    ''' creates them. Indexing one before that throws a NullReferenceException.
    ''' </summary>
    Private PROPDES() As String
    Private CHEMNAMEs() As String
    Private DatabasePathName As String 'database pathname
    Private strCropScenario As String
    Private strUsePattern As String
    Private strPREM As String
    Private CHEMNAME_P As String
    Private Version As String
    Private PRZMMetFile As String 'Weather file name

    ''' <summary>
    ''' DAO is the import alias for the Access interop Dao namespace, so this is an Access DAO
    ''' Database object. It is Nothing until it is opened or assigned.
    ''' </summary>
    Private dbase As DAO.Database

    Private UseInterval As Integer

    ' For all viewers
    Private INDICATOR(,) As Integer
    Private RECOMID() As Integer
    Private DD1stAPP As Integer
    Private MM1stAPP As Integer
    Private nDeg As Integer
    Private UseInterval_YEAR As Integer


    Private days_cropseason As Integer
    Private SoilClass1 As Integer
    Private AFIELD As Single
    Private FHL As Single
    Private AWATER As Single
    Private depth_0 As Single
    ''' <summary>
    ''' These two-dimensional arrays have no declared sizes. Their dimensions come entirely from
    ''' whatever ReDim or assignment creates them.
    ''' </summary>
    Private PROPD(,) As Single
    Private RQ(,) As Single
    Private focSED As Single
    Private AppData(,) As Single
    ''' <summary>
    ''' PTU1 is the only Double array among these fields; the other numeric arrays and scalars here
    ''' are Single.
    ''' </summary>
    Private PTU1(,) As Double
    ''' <summary>
    ''' In VB.NET, the trailing As Single applies to every name in the list, so all nine of these
    ''' variables are Single, not only WP1.
    ''' </summary>
    Private OC1, KDsoil, KDwater, SAND1, CLAY1, _
           SLP, FC1, BD1, WP1 As Single

    ''' <summary>
    ''' These Public Single fields are visible outside the form and read as 0 until they are set.
    ''' </summary>
    Public SOL As Single
    Public KOC As Single
    Public HYDRO As Single
    Public AERO As Single
    Public ANAER As Single
    Public FD As Single
    Public AERO_W As Single
    Public ANAER_W As Single
    Public MWT As Single
    Public VP As Single
    Public AQPHOT As Single
    Public SPHOT As Single
    Private KOCwater As Single


    ''' <summary>
    ''' Each of these Boolean flags starts as False until code sets it.
    ''' </summary>
    Private blnSEDReporting As Boolean
    Private blnRQModeling As Boolean ' Should try to combine these two
    Private blnCoastUsePattern As Boolean
    Private blnSedToxEstimate As Boolean
    Private blnError As Boolean

    Private nPROPinDB As Integer ' number of chemical properties in the database
    Private nPROPaux As Integer ' index number for variable TOTEXAM

    ' column numbers for cached table 
    Private colSOL As Integer
    ''' <summary>
    ''' Each column number is an Integer that defaults to 0. Reading through one before it is
    ''' assigned therefore addresses column 0.
    ''' </summary>
    Private colKOC As Integer
    Private colHYDRO As Integer
    Private colAERO As Integer
    Private colANAER As Integer
    Private colFD As Integer
    Private colAERO_W As Integer
    Private colANAER_W As Integer
    Private colTOX As Integer ' In water-only path, Toxicity is EEC
    Private colTOXSED As Integer
    Private colTOXSED_UNIT As Integer
    Private colMWT As Integer
    Private colVP As Integer
    Private colAQPHOT As Integer
    Private colSPHOT As Integer
    Private colDKW As Integer
    Private colDKD As Integer
    Private colDKP As Integer
    Private colDKH As Integer
    Private colDKS As Integer
    Private colDKF As Integer ' FoliarDegrate                         
    Private colHENRY As Integer 'New - 11/15/10 - Wizard system 
    Private colHEATHenry As Integer
    Private colTOXSED_ORIGINAL As Integer ' sediment/total toxicity as in database before modification
    Private colDENSITY As Integer 'mass/volume
    Private colLogKow As Integer
    Private colDAIR As Integer

    Private colSCF As Integer ' Spray covering factor  - Apply to rice patterns
    Private SMILES As String 'Simplified molecular-input line-entry specification

    Private strEECMA As String 'Moving averaging program



    ' --- scenario parameters --
    Private reportID2 As Integer

    ''' <summary>
    ''' As in the list above, the single As Single clause types all four threshold names.
    ''' </summary>
    Private f1t, f2t, f3t, f4t As Single ' T = threshold minimum
    Private ftIMPby As Single
    Private KdIMP As Single


    ' Supplemental data input parameters
    Private EMM As String
    Private MAD As String
    ''' <summary>
    ''' The one As String clause covers all three names, so MAM and HAD are Strings as well as HAM.
    ''' </summary>
    Private MAM, HAD, HAM As String
    Private DEPI As Single
    Private FEXTRC As Single
    Private PLVKRT As Single
    Private PLDKRT As Single
    Private UPTKF As Single

    Private CAM As Integer 'Controls method (of 5) to be used for calculations
    'of the washoff coefficient                             
    Private DAYS As Integer
    Private UsePattern As Integer

    Private totApps As Integer ' total number of applications 
    Private UseApps As Integer ' number of applications to be used in Q-GUI

    Private strModelStatus As String
    ''' <summary>
    ''' These executable path strings have no initializer and stay Nothing until they are assigned.
    ''' </summary>
    Private exeVVWM As String
    Private exePFAM As String
    Private exePFAMpost As String


    Private strWaterbody As String 'Wate body selected (ERA, Custom or ...) 

    Private exePRZM As String
    Private APPPath As String
    Private strCompileMode As String

    ' path to measure (BLM, VVWM/EPI, VFSMOD):for EECcalulation and mitigation 
    Public strPathBLM As String
    Public strPathEPI As String
    Public strPathVFS As String

    ''' <summary>
    ''' Like the other unbounded arrays, this one is Nothing until it is created. The two Booleans
    ''' after it start as False.
    ''' </summary>
    Private Index2UsePattern() As Integer
    Private blnChemDataChange As Boolean
    Private blnSCNdwv4 As Boolean

End Class
