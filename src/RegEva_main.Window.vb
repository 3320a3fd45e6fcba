' Main form code for a pesticide registration evaluation model. The load handler checks where the
' program runs and finds the database, then opens it through DAO. It defines the chemical property
' column numbers and labels, loads the recommendation texts, and fills the combo boxes through
' PREM_Ini and the scenario lists. PREM_Ini resets different parts of the form and run state
' depending on its three flags, and load calls it with only the chemical-list flag set.
' ConstructAppData turns either the advanced application grid or the uniform schedule fields into
' a table of applications sorted by day of year. A background worker runs the VFS simulation and
' reports progress with an estimate of the time left, while option and check box handlers enable
' or block the VFS inputs.
Imports System.IO
Imports System.ComponentModel

Partial Public Class RegEva_main
    Inherits System.Windows.Forms.Form


    'column in database
    ' for pesticide degradates


    Private Sub PREM_Ini(ByVal blnUpdateChemicalList As Boolean, ByVal blnRefreshForms As Boolean, ByVal blnZeroData As Boolean)
        ' The main combo gets "Add a new chemical..." at index 0, ahead of the database names
        ' sorted ascending, but the degradates combo gets only the database names, so the same
        ' chemical sits one index higher in the main list.
        If blnUpdateChemicalList Then
            cbxChemname.Items.Clear()
            cbxChemname.Items.Add("Add a new chemical...")
            SysFun.FillComboBoxFromDAO(cbxChemname, dbase, "chemprop", "CHEMNAME", "asc")

            frmDegradates.cbxChemname.Items.Clear()
            SysFun.FillComboBoxFromDAO(frmDegradates.cbxChemname, dbase, "chemprop", "CHEMNAME", "asc")

            ' Reselects the current chemical by exact text match; if CHEMNAME_P is empty or no
            ' longer in the table, nothing is selected because Items.Clear has already reset the
            ' selection.
            If CHEMNAME_P <> vbNullString Then
                Dim i As Integer = 0
                For i = 0 To cbxChemname.Items.Count - 1 Step 1
                    If CHEMNAME_P = cbxChemname.Items(i).ToString Then
                        cbxChemname.SelectedIndex = i
                        Exit For
                    End If
                Next i
            End If
        End If


        ' Restores the default form options: PRZM defaults on, CAM combo at index 2, residential
        ' urban use and no urban application method chosen.
        If blnRefreshForms Then
            ' no chemname if a new chemical is added
            agpara.chkPRZMdefault.Checked = True
            agpara.cbxCAM.SelectedIndex = 2
            frmUrbanModule.obnResidential.Checked = True

            frmUrbanModule.cbxApplicationMethod.SelectedIndex = -1
            frmUrbanModule.txtWGround.Text = "0" 'text file cannot be empty, if loaded successfully
            frmUrbanModule.txtWWall.Text = "0"
        End If

        ' Clears the results of a previous run so a new one starts fresh; any report process still
        ' recorded in reportID2 is killed, and errors such as the process having already exited
        ' are swallowed.
        If blnZeroData Then
            UseInterval_YEAR = 1
            Dim i As Integer
            If reportID2 > 0 Then
                Try
                    Process.GetProcessById(reportID2).Kill()
                Catch ex As Exception
                End Try
            End If
            reportID2 = 0
            RECOMID(1) = 0
            RECOMID(2) = 0
            ' Only column 2 of INDICATOR rows 1 to 5 is cleared; column 1 keeps its values.
            For i = 1 To 5 Step 1
                INDICATOR(i, 2) = 0
            Next
            blnSedToxEstimate = False 'Has to redo the estimation for maxconc
            blnSEDReporting = False
            blnRQModeling = False
            TBAND = 0
            nDeg = 0

            ' Use patterns 50 and above take the weather file from GetMetFile, and lower codes use
            ' a fixed default file name.
            If UsePattern >= 50 Then
                PRZMMetFile = GetMetFile()
            Else
                PRZMMetFile = "w23232.dvf"
            End If

        End If
    End Sub

    Private Sub btnReceivingWater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceivingWater.Click
        ' All flow routing is done by ReceivingWater2; this handler changes nothing on the form
        ' itself.
        ReceivingWater2.FlowRouting()
    End Sub

    Private Sub VersionControl()
        Dim strFile, strMsg, strVersion, strLine As String
        'The version control file is placed on a network drive
        strFile = "\\fileserver.example\SurfaceWater\Registration_Evaluation\VersionControl.txt"

        ' The version file is read only if it exists; otherwise the user is told and the program
        ' carries on.
        If My.Computer.FileSystem.FileExists(strFile) Then
            Dim sr As New StreamReader(strFile)
            ' The first three lines are skipped, the fourth holds the published version number,
            ' and the fifth, read only when that number is higher, holds the download location.
            strLine = sr.ReadLine()
            strLine = sr.ReadLine()
            strLine = sr.ReadLine()
            strVersion = sr.ReadLine
            ' Compares numbers, not text, so a published "5.1" against Version "5.0" gives the
            ' newer-version message, while an equal or lower value gives the up-to-date message; a
            ' fourth line that is not numeric makes CSng throw.
            If CSng(strVersion) > CDbl(Version) Then
                strLine = sr.ReadLine()
                strMsg = "A newer version of the program is avaialable." & vbCr
                strMsg &= "Please download the new program and data from:" & vbCr
                strMsg &= strLine & vbCr & vbCr
                strMsg &= "The program will exit."
                MsgBox(strMsg, MsgBoxStyle.Exclamation)
                ' Process.Start hands the location to the shell, which opens it with its default
                ' handler.
                Process.Start(strLine)
            Else
                MsgBox("You are using the latest version.")
            End If
            sr.Close()
            sr = Nothing
        Else
            strMsg = "Cannot find the file VersionControl.txt. "
            strMsg &= "This is normal if the model is executed outside of JALNEVIK. "
            strMsg &= "Otherwise, please report the issue to model developers." & vbCr & vbCr
            strMsg &= "The program will continue."
            MsgBox(strMsg)
        End If
    End Sub

    Private Sub RegEva_main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Sometimes, Visual Studio cannot overwrite this particular file due to possile problem with the .scn format.
        'It is copied and renamed in Bin, and must be moved to Pwd before model opening.
        If File.Exists(APPPath & "PL6\CAImperviousRLF.txt") Then
            ' Renames the copied .txt file to the .scn name that the scenario is expected under.
            File.Move(APPPath & "PL6\CAImperviousRLF.txt", APPPath & "PL6\CAImperviousRLF.scn")
        End If

        ' ReleaseMode is fixed in code: "Beta" hides GroupBox2 and TabPage3, while "Public" also
        ' removes TabPage4, disables the update menu and hides the advanced options on the
        ' agricultural and urban forms.
        Dim ReleaseMode As String = "Public" '"Beta" or "Public"
        Select Case ReleaseMode
            Case "Beta"
                GroupBox2.Visible = False
                TabControl1.TabPages.Remove(TabPage3)
            Case "Public"
                menuUpdate.Enabled = False
                TabControl1.TabPages.Remove(TabPage3)
                TabControl1.TabPages.Remove(TabPage4)
                agpara.grpAdvancedOptions.Visible = False
                frmUrbanModule.chkAdvOptions.Visible = False
                frmUrbanModule.lblNoteAdvOptions.Visible = False
        End Select

        ' If the index changes, this raises SelectedIndexChanged, so DriftUpdate(1) runs here
        ' before APPPath and the database are set up.
        cbxDrift.SelectedIndex = 1 'sets the default to be terrestrial pesticide applications


        'generic information
        strPREM = "Pesticide Registration Evaluation Model (PREM) For Surface Water Protection"
        Version = "5.0"
        exePRZM = "PRZM502.exe"
        exeVVWM = "VVWM102.exe"
        exePFAM = "pfamfortran2.exe"
        exePFAMpost = "pfampp1.exe"
        ' APPPath ends with a backslash, so later paths are built by plain concatenation such as
        ' APPPath & "PREM.dat".
        APPPath = My.Computer.FileSystem.CurrentDirectory & "\"

        ' Any space anywhere in the path closes the form and stops the rest of the load.
        If APPPath.IndexOf(" ") >= 0 Then
            Dim msg As String
            msg = "You are running the model from:" & vbCr & APPPath & vbCr & vbCr
            msg &= "Space character in the directory of the model is not allowed. "
            msg &= "Please change the directory name and try again."
            MsgBox(msg, MsgBoxStyle.Critical)
            Close()
            Exit Sub
        End If

        'Check the disk driver
        Dim drive As System.IO.DriveInfo = My.Computer.FileSystem.GetDriveInfo(APPPath(0))

        ' The first character of APPPath is the drive letter; the load goes on if the drive is H
        ' or a fixed drive, and the form closes only when both conditions fail.
        If APPPath(0) <> "H" And drive.DriveType <> DriveType.Fixed Then
            MsgBox("Please copy the folder (with program and supporting data) to your local computer" & vbCr & _
                   "(e.g., C:\PREM\) before registration evaluation." & vbCr & vbCr & _
                   "The program will exit.", MsgBoxStyle.Critical)
            Close()
            Exit Sub
        End If

        'Database
        DatabasePathName = APPPath & "PREM.dat" 'Release
        ' PREM.dat is tried first and PREM.mdb second; if neither is in APPPath, the form closes.
        If Not My.Computer.FileSystem.FileExists(DatabasePathName) Then
            DatabasePathName = APPPath & "PREM.mdb" 'During Testing
            If Not My.Computer.FileSystem.FileExists(DatabasePathName) Then
                MsgBox("Database is missing!" & vbCr & _
                        "Please put the program (PREM.exe) and the supporing data (PREM.dat) in the same folder.", _
                        MsgBoxStyle.Critical)
                Close()
                Exit Sub
            End If
        End If

        strModelStatus = "Normal"
        BIG = 99995
        focSED = 0.04
        Me.Text = "PREM" & FF(Version, 3, 1, True, False)
        ' nPROPinDB equals the highest database column number, colDKF = 21, so the PROPVAR and
        ' PROPDES arrays sized by it are indexed 1 to 21 and slot 0 is unused.
        nPROPinDB = 21

        colSOL = 1
        colKOC = 2
        colHYDRO = 3
        colAERO = 4
        colANAER = 5
        colFD = 6
        colAERO_W = 7
        colANAER_W = 8
        colMWT = 9
        colVP = 10
        colAQPHOT = 11
        colSPHOT = 12
        colTOX = 13
        colTOXSED = 14
        colTOXSED_UNIT = 15
        colDKW = 16
        colDKD = 17
        colDKP = 18
        colDKH = 19
        colDKS = 20
        colDKF = 21

        ' The two auxiliary properties are numbered 22 and 23, after the database columns, and get
        ' no PROPVAR or PROPDES entries because those arrays stop at index 21.
        nPROPaux = 2
        colHENRY = 22
        colHEATHenry = 23

        ReDim PROPVAR(nPROPinDB)
        ReDim PROPDES(nPROPinDB)

        PROPVAR(colSOL) = "SOL" : PROPDES(colSOL) = "water solubility (mg/l)"
        PROPVAR(colKOC) = "KOC" : PROPDES(colKOC) = "OC-normalized soil adsorption coefficient (l/kg[OC])"
        PROPVAR(colHYDRO) = "HYDRO" : PROPDES(colHYDRO) = "hydrolysis half-life (HL) (day)"

        PROPVAR(colAERO) = "AERO" : PROPDES(colAERO) = "aerobic soil metabolism HL (day)"
        PROPVAR(colANAER) = "ANAER" : PROPDES(colANAER) = "anaerobic soil metabolism HL (day)"
        PROPVAR(colFD) = "FD" : PROPDES(colFD) = "field dissipation HL (day)"
        PROPVAR(colAERO_W) = "AERO_W" : PROPDES(colAERO_W) = "aerobic aquatic metabolism HL (day)"
        PROPVAR(colANAER_W) = "ANAER_W" : PROPDES(colANAER_W) = "anaerobic aquatic metabolism HL (day)"
        PROPVAR(colMWT) = "MWT" : PROPDES(colMWT) = "molecular weight (g/mol)"

        PROPVAR(colVP) = "VP" : PROPDES(colVP) = "vapor pressure (torr)"

        PROPVAR(colAQPHOT) = "AQPHOT" : PROPDES(colAQPHOT) = "aqueous photolysis half-life (day)"
        PROPVAR(colSPHOT) = "SPHOT" : PROPDES(colSPHOT) = "soil photolysis half-life (day)"
        PROPVAR(colTOX) = "TOX" : PROPDES(colTOX) = "the lowest toxicity in water (ppb)"
        PROPVAR(colTOXSED) = "TOXSED" : PROPDES(colTOXSED) = "the lowest toxicity in sediment (ppb, pore water)"
        ' TOXSED_UNIT gets a variable name but no description, so its PROPDES slot stays Nothing.
        PROPVAR(colTOXSED_UNIT) = "TOXSED_UNIT"

        'Vars for degradates
        PROPVAR(colDKW) = "DKW" : PROPDES(colDKW) = "molar formation fraction, water"
        PROPVAR(colDKD) = "DKD" : PROPDES(colDKD) = "molar formation fraction, benthic"
        PROPVAR(colDKP) = "DKP" : PROPDES(colDKP) = "molar formation fraction, aqueous photolysis"
        PROPVAR(colDKH) = "DKH" : PROPDES(colDKH) = "molar formation fraction, hydrolysis"
        PROPVAR(colDKS) = "DKS" : PROPDES(colDKS) = "molar formation fraction, soil"
        PROPVAR(colDKF) = "DKF" : PROPDES(colDKF) = "molar formation fraction, foliar"

        ' IndicatorDes index 0 is never set here; the levels run from 1 to 4.
        IndicatorDes(1) = "Low" : IndicatorDes(2) = "Intermediate" : IndicatorDes(3) = "High" : IndicatorDes(4) = "Very High"

        'retrieve the recommendation from database
        Dim access1 As DAO.DBEngine = New DAO.DBEngine
        ' dbase is opened here and is then used by PREM_Ini and by the scenario combo fills below,
        ' so it must be opened before those calls.
        dbase = access1.OpenDatabase(DatabasePathName)
        Dim recomset1 As DAO.Recordset = dbase.OpenRecordset("recom") 'recom table
        Dim recNum As Integer
        While Not recomset1.EOF
            recNum = recomset1.Fields("RECOMID").Value
            ' Rows are stored at RECOMID divided by 10, so RECOMID 30 goes to row 3, with column 0
            ' holding the short recommendation and column 1 its description.
            RecomDes(recNum / 10, 0) = recomset1.Fields("recom").Value
            RecomDes(recNum / 10, 1) = recomset1.Fields("description").Value
            recomset1.MoveNext()
        End While
        recomset1.Close() : recomset1 = Nothing


        ' At load only the chemical lists are filled; the form defaults and run state are not
        ' reset here.
        PREM_Ini(True, False, False)

        ' The receiving water combo and the sediment basin combo list the same receivingwater
        ' scenarios and start on the same default scenario name.
        cbxReceivingWaterScenario.Items.Clear()
        FillComboBoxFromDAO(cbxReceivingWaterScenario, dbase, "receivingwater", "scenarioname", "asc")
        cbxReceivingWaterScenario.Text = "USEPA pond"

        cbxSedimentBasinScenario.Items.Clear()
        FillComboBoxFromDAO(cbxSedimentBasinScenario, dbase, "receivingwater", "scenarioname", "asc")
        cbxSedimentBasinScenario.Text = "USEPA pond"

        PopulateUsePatterns()

        'calculate DAYS only
        DAYS = DateDiff(DateInterval.Day, New Date(1961, 1, 1), New Date(1990, 12, 31)) + 1
    End Sub

    Private Sub ViewHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewHelpToolStripMenuItem.Click
        'Helpfile for the model
        InputName = "UsersManual.pdf"
        ' The manual opens in the default program if it is in the program folder; otherwise the
        ' user is asked whether to open the online page.
        If My.Computer.FileSystem.FileExists(APPPath & InputName) Then
            Dim help As Process
            help = New Process
            ' The file is opened by its full path under APPPath, whatever the current directory
            ' is.
            help.StartInfo.FileName = APPPath & InputName
            help.StartInfo.UseShellExecute = True 'The file will be opened in the default program
            help.Start()
        Else
            ' InputName is reused for the message text and then the web address, so after this
            ' handler it no longer holds the file name.
            InputName = "Users manual is not found in the program folder. Would you like to view it online?"
            If MsgBox(InputName, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                InputName = "http://models.example/docs/sw_models.htm"
                System.Diagnostics.Process.Start(InputName)
            End If
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        'Open a form with notes
        frmAbout.ShowDialog()
    End Sub

    Private Sub cbxDrift_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxDrift.SelectedIndexChanged
        DriftUpdate(cbxDrift.SelectedIndex)
    End Sub

    Private Sub lblParaNote_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblParaNote.LinkClicked

        Dim msg As String
        msg = "SOL (ppm): solubility in water" & vbCrLf
        msg = msg & "KOC (L/kg[OC]): OC-normalized soil adsorption coefficient" & vbCrLf
        msg = msg & "HYDRO (day): hydrolysis half-life" & vbCrLf
        msg = msg & "AERO/ANAER (day): aerobic/anaerobic soil metabolism half-life" & vbCrLf
        msg = msg & "FD (day): field dissipation" & vbCrLf
        msg = msg & "AERO_W/ANAER _W (day): aerobic/anaerobic aquatic metabolism half-life" & vbCrLf
        msg = msg & "MWT (g/mol): molecular weight" & vbCrLf
        msg = msg & "VP (torr): vapor pressure" & vbCrLf
        msg = msg & "AQPHOT/SPHOT (day): aqueous/soil photolysis half-life" & vbCrLf
        msg = msg & "TOX (ppb): the lowest toxicity value in water" & vbCrLf
        msg = msg & "TOXSED (see below): the lowest toxicity value in sediment or pore water" & vbCrLf
        msg = msg & "TOXSED_UNIT, unit of TOXSED: " & vbCrLf
        ' ChrW(&HB5) is the micro sign, which gives the µg units in the TOXSED unit codes.
        msg = msg & "             1=" & ChrW(&HB5) & "g/kg[dry weight], 2=" & ChrW(&HB5) & "g/L[pore water], 3=" & ChrW(&HB5) & "g/g[OC]" & vbCrLf
        msg = msg & "DK's (dimensionless): for degradates only, molar formation fraction in water (DKW), sediment (DKD), aqueous photolysis (DKP), hydrolysis (DKH), soil (DKS), and foliar (DKF)." & vbCrLf

        MsgBox(msg)
    End Sub

    ''' <summary>
    ''' Returns a 1-based table with one row per application and columns 1 to 10 holding day, month,
    ''' an unset column 3 left at zero, method CAM, depth, rate, efficiency, band or aerial value,
    ''' drift fraction and day of year.
    ''' </summary>
    Private Function ConstructAppData() As Single(,)
        '14. each use
        Dim i As Integer, j As Integer, n As Integer
        Dim ThisAppDate As Date, ThisY1Jan1 As Date
        Dim ApplyDate As Date
        Dim TotalVar As Integer = 10
        Dim ApplyRecords(,) As Single 'date_1, month_2, rate_3, characterization_4, depth_5, rate_6, used in IND to classify crop use patterns
        Dim TIMES() As Double
        Dim INDX() As Integer

        ' The grid branch is used only for use patterns 60 and above when the advanced application
        ' box is checked; its row count replaces UseApps, so later code sees the grid's number of
        ' applications.
        If (UsePattern >= 60) And (frmAdvAppl_Ag.chkApps.Checked = True) Then
            UseApps = frmAdvAppl_Ag.dgvApps.Rows.Count

            ReDim ApplyRecords(UseApps, TotalVar)
            ''' offset for Visual basic/dgv index starting from 0
            Dim DateP As Date = New Date(1961, MM1stAPP, DD1stAPP)
            For i = 1 To UseApps
                ' Cell 0 is an offset in days from the first application date; for example, a
                ' first application on month 4, day 10 with an offset of 30 lands on May 10, which
                ' is day of year 130.
                ApplyDate = DateP.AddDays(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(0).Value)
                ApplyRecords(i, 1) = ApplyDate.Day
                ApplyRecords(i, 2) = ApplyDate.Month
                ' screen out those leap days in the middle of the year
                If (ApplyRecords(i, 2) = 2) And (ApplyRecords(i, 1) = 29) Then
                    ApplyRecords(i, 1) = 1
                    ApplyRecords(i, 2) = 3
                End If

                ' When a cell is not numeric, the shared field (CAM, UseRate, APPEFF or DRIFTFRC)
                ' keeps its value from the previous row or from before the call, and these fields
                ' still hold the last row's values after the loop.
                If IsNumeric(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(2).Value) Then CAM = CInt(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(2).Value)
                ApplyRecords(i, 4) = CAM
                ' CAM 3 or less stores a depth of 4; higher methods read cell 3 with CSng, which
                ' throws on a non-numeric cell.
                If CAM <= 3 Then 'On soil
                    ApplyRecords(i, 5) = 4
                Else
                    ApplyRecords(i, 5) = CSng(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(3).Value)
                End If
                If IsNumeric(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(1).Value) Then UseRate = CSng(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(1).Value)
                ApplyRecords(i, 6) = UseRate
                If IsNumeric(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(5).Value) Then APPEFF = CSng(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(5).Value)
                ApplyRecords(i, 7) = APPEFF
                ' Column 8 takes cell 4 only for CAM 7; every other method stores 0.
                If CAM = 7 Then 'aerial application
                    ApplyRecords(i, 8) = CSng(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(4).Value)
                Else
                    ApplyRecords(i, 8) = 0 'TBAND
                End If
                If IsNumeric(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(6).Value) Then DRIFTFRC = CSng(frmAdvAppl_Ag.dgvApps.Rows(i - 1).Cells(6).Value)
                ApplyRecords(i, 9) = DRIFTFRC
                ThisY1Jan1 = New Date(ApplyDate.Year, 1, 1)
                ' The day of year is counted from January 1 of the application's own year, so an
                ' application that spills into the next year gets a small number.
                ApplyRecords(i, 10) = DateDiff(DateInterval.Day, ThisY1Jan1, ApplyDate) + 1
            Next
        Else
            ' In the uniform branch, UseApps applications are placed UseInterval days apart, and
            ' each copies the same CAM, DEPI, UseRate, APPEFF, TBAND and DRIFTFRC values.
            ReDim ApplyRecords(UseApps, TotalVar)
            ThisAppDate = New Date(1961, MM1stAPP, DD1stAPP)
            For i = 1 To UseApps
                ApplyRecords(i, 1) = ThisAppDate.Day
                ApplyRecords(i, 2) = ThisAppDate.Month
                ApplyRecords(i, 4) = CAM
                ApplyRecords(i, 5) = DEPI
                ApplyRecords(i, 6) = UseRate
                ApplyRecords(i, 7) = APPEFF
                ApplyRecords(i, 8) = TBAND
                ApplyRecords(i, 9) = DRIFTFRC
                ThisY1Jan1 = New Date(ThisAppDate.Year, 1, 1)
                ApplyRecords(i, 10) = DateDiff(DateInterval.Day, ThisY1Jan1, ThisAppDate) + 1
                ThisAppDate = ThisAppDate.AddDays(UseInterval)
            Next
        End If

        ' Rows are sorted by day of year, so a schedule that crosses the year end wraps: an
        ' application on day 10 of the next year comes before one on day 350.
        ReDim TIMES(UseApps)
        For i = 1 To UseApps
            TIMES(i) = ApplyRecords(i, 10)
        Next
        ' INDX(i) is taken as the source row in ApplyRecords for output row i, with both arrays
        ' 1-based.
        INDX = SysFun.sortindex(TIMES)

        ReDim ConstructAppData(UseApps, TotalVar)
        For i = 1 To UseApps
            n = INDX(i)
            For j = 1 To TotalVar
                ConstructAppData(i, j) = ApplyRecords(n, j)
            Next
        Next

    End Function

    Private Sub bgwVFSMOD_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwVFSMOD.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        ' VFSHYDrun runs on the worker thread, and its return value becomes e.Result for the
        ' completion event.
        e.Result = VFSHYDrun(worker, e)
    End Sub

    Private Sub bgwVFSMOD_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwVFSMOD.ProgressChanged
        ' The time left is the elapsed time × (100 / percent − 1), in minutes rounded up; for
        ' example, 120 s elapsed at 25% gives 360 s, shown as 6 min, and a missing UserState
        ' counts as zero elapsed time.
        pgbVFSMOD.Value = e.ProgressPercentage
        Dim elapseTime As TimeSpan = If(e.UserState Is Nothing, New TimeSpan, CType(e.UserState, TimeSpan))
        lblETC.Text = "ETC=" & System.Math.Ceiling(elapseTime.TotalSeconds * (100 / e.ProgressPercentage - 1) / 60) & " min"
    End Sub

    Private Sub obnVFSMOD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles obnVFSMOD.CheckedChanged
        ' Acts only when this button becomes checked; the SWAT option's handler turns the same two
        ' boxes back on.
        If obnVFSMOD.Checked Then
            txtVFScon.Enabled = False
            txtVFSch.Enabled = False
        End If
    End Sub

    Private Sub obnVFSMOD_SWAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles obnVFSMOD_SWAT.CheckedChanged
        If obnVFSMOD_SWAT.Checked Then
            txtVFScon.Enabled = True
            txtVFSch.Enabled = True
        End If
    End Sub

    Private Sub chkVTS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVTS.CheckedChanged
        If (chkVTS.Checked = True) Then
            ' Turning VFS on is refused for use patterns 30 and 40 and when degradates exist;
            ' setting Checked to False raises this handler again, and that call disables grpVTS.
            If (UsePattern = 30) Or (UsePattern = 40) Then
                MsgBox("VFS simulation for aquatic/rice uses is not developed yet.")
                chkVTS.Checked = False
                Exit Sub
            End If
            If nDeg > 0 Then
                MsgBox("VFS simulation for pesticide degradates is not developed yet.")
                chkVTS.Checked = False
                Exit Sub
            End If
        End If

        ' While VFS is on, the application method group on agpara is disabled, and it is enabled
        ' again when VFS is turned off.
        grpVTS.Enabled = chkVTS.Checked
        agpara.grpAppMethod.Enabled = Not chkVTS.Checked
    End Sub
End Class
