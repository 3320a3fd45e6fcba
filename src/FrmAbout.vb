Imports System.IO

Public Class FrmAbout
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim sLink As String = "https://www.epa.gov/pesticide-science-and-assessing-pesticide-risks/models-pesticide-risk-assessment"
        System.Diagnostics.Process.Start(sLink)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim sLink As String = "https://www.agency.example/models/surface-water.htm"
        System.Diagnostics.Process.Start(sLink)
    End Sub

    Sub LoadUserModels()
        ' Clears the form first, so a missing file or blank lines leave every model unticked
        ' instead of keeping earlier values.
        CleanGUI()
        Dim strFileINI As String = SysFun.BINPath & "PREM.ini"
        If Not File.Exists(strFileINI) Then
        Else
            ' Line positions are fixed: 0 is BLM, 1 is EPI and 2 is VFS, matching the strHome
            ' order written in BtnUpdate_Click.
            Dim sUserFolders() As String = File.ReadAllLines(strFileINI)
            Dim sPath As String = sUserFolders(0)
            ' In VB a String compared to Nothing with = is also true for "", so a blank line
            ' leaves that model unticked.
            If Not sPath = Nothing Then
                TxtBLM.Text = sPath
                ChkBLM.Checked = True
            End If
            sPath = sUserFolders(1)
            If Not sPath = Nothing Then
                TxtEPI.Text = sPath
                ChkEPI.Checked = True
            End If
            sPath = sUserFolders(2)
            If Not sPath = Nothing Then
                TxtVFS.Text = sPath
                ChkVFS.Checked = True
            End If
        End If
        ' Runs even when the file is absent, which disables all three model controls on FrmMain.
        AdjustGUIbyUserModel()
    End Sub

    ''' <summary>
    ''' For EPI and VFS, an unticked model also unchecks the related FrmMain option so a disabled
    ''' option cannot stay selected. For BLM, the FrmMain checkbox is only disabled.
    ''' </summary>
    Private Sub AdjustGUIbyUserModel()
        Dim Status As Boolean = ChkBLM.Checked
        FrmMain.ChkBLM.Enabled = Status
        FrmMain.MenuBLM.Enabled = Status
        If Status Then
            FrmMain.strPathBLM = TxtBLM.Text
        Else
            FrmMain.strPathBLM = Nothing
        End If
        Status = ChkEPI.Checked
        FrmMain.BtnHENRY.Enabled = Status
        FrmMain.Chkf3_DtD.Enabled = Status
        If Status Then
            FrmMain.strPathEPI = TxtEPI.Text
        Else
            FrmMain.strPathEPI = Nothing
            FrmMain.Chkf3_DtD.Checked = False
        End If
        Status = ChkVFS.Checked
        FrmMain.chkVFS.Enabled = Status
        If Status Then
            FrmMain.strPathVFS = TxtVFS.Text
        Else
            FrmMain.strPathVFS = Nothing
            FrmMain.chkVFS.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the folder exists and contains strFile. Either failure shows the same
    ''' message and returns False.
    ''' </summary>
    Private Function ValidateModelPath(ByVal strPath As String, ByVal strFile As String, ByVal strModel As String) As Boolean
        If Not Directory.Exists(strPath) Then
            Dim sMsg As String = "Not a valid folder for " & strModel & ":" & vbCr & strPath : MsgBox(sMsg)
            Return False
        Else
            Dim strExe2Check As String = Path.Combine(strPath, strFile)
            If Not File.Exists(strExe2Check) Then
                Dim sMsg As String = "Not a valid folder for " & strModel & ":" & vbCr & strPath : MsgBox(sMsg)
                Return False
            End If
        End If
        Return True
    End Function
    Private Sub CleanGUI()
        ChkBLM.Checked = False : TxtBLM.Text = Nothing
        ChkEPI.Checked = False : TxtEPI.Text = Nothing
        ChkVFS.Checked = False : TxtVFS.Text = Nothing
    End Sub
    Private Sub ChkBLM_CheckedChanged(sender As Object, e As EventArgs) Handles ChkBLM.CheckedChanged
        ' Setting Checked from code, as CleanGUI and LoadUserModels do, also fires this and
        ' updates editability.
        TxtBLM.Enabled = ChkBLM.Checked
        BtnBLM.Enabled = ChkBLM.Checked
    End Sub
    Private Sub ChkEPI_CheckedChanged(sender As Object, e As EventArgs) Handles ChkEPI.CheckedChanged
        TxtEPI.Enabled = ChkEPI.Checked
        BtnEPI.Enabled = ChkEPI.Checked
    End Sub
    Private Sub ChkVFS_CheckedChanged(sender As Object, e As EventArgs) Handles ChkVFS.CheckedChanged
        TxtVFS.Enabled = ChkVFS.Checked
        BtnVFS.Enabled = ChkVFS.Checked
    End Sub
    Private Sub BtnUpdate_Click(sender As Object, e As EventArgs) Handles BtnUpdate.Click
        ' Unticked models stay Nothing and are written as empty lines, so the file always has
        ' three lines in fixed positions.
        Dim strHome(2) As String : strHome(0) = Nothing : strHome(1) = Nothing : strHome(2) = Nothing
        Dim bValid As Boolean
        Dim strPath As String

        If ChkBLM.Checked Then
            strPath = TxtBLM.Text
            bValid = ValidateModelPath(strPath, "blm_212g.exe", "Biotic Ligand Model")
            ' At the first invalid folder, the handler unticks and clears that model and exits.
            ' Example: with a valid BLM and an invalid EPI, the EPI message appears, VFS is not
            ' checked, PREM.ini keeps its old content and FrmMain is unchanged.
            If bValid Then strHome(0) = strPath Else ChkBLM.Checked = False : TxtBLM.Text = Nothing : Exit Sub
        End If
        If ChkEPI.Checked Then
            strPath = TxtEPI.Text
            bValid = ValidateModelPath(strPath, "epiwin1.exe", "EPI Suite")
            If bValid Then strHome(1) = strPath Else ChkEPI.Checked = False : TxtEPI.Text = Nothing : Exit Sub
        End If
        If ChkVFS.Checked Then
            strPath = TxtVFS.Text
            bValid = ValidateModelPath(strPath, "vfsm.exe", "VFSMOD")
            If bValid Then strHome(2) = strPath Else ChkVFS.Checked = False : TxtVFS.Text = Nothing : Exit Sub
        End If

        Dim strFileINI As String = SysFun.BINPath & "PREM.ini"
        ' Deleting and then writing replaces the whole file with exactly the three current
        ' entries.
        If (File.Exists(strFileINI)) Then File.Delete(strFileINI)
        File.WriteAllLines(strFileINI, strHome)
        ' FrmMain is updated only after all ticked folders passed and the file was written.
        AdjustGUIbyUserModel()
        MsgBox("The locations for user-provided models have been updated.")
    End Sub
    Private Sub BtnBLM_Click(sender As Object, e As EventArgs) Handles BtnBLM.Click
        Dim strTitle As String = "Locate the [Model] folder under your installation directory of Biotic Ligand Model, e.g., "
        strTitle = strTitle & "C:\Program File\Biotic Ligand Model - Research Mode\Model"
        Dim strFolder As String = SysFun.MyOpenFolderBrowser(strTitle, False)
        ' An empty or Nothing result from the folder browser leaves the current text unchanged.
        If Not strFolder = Nothing Then TxtBLM.Text = strFolder
    End Sub
    Private Sub BtnEPI_Click(sender As Object, e As EventArgs) Handles BtnEPI.Click
        Dim strTitle As String = "Locate your installation directory of EPI Suite."
        Dim strFolder As String = SysFun.MyOpenFolderBrowser(strTitle, False)
        If Not strFolder = Nothing Then TxtEPI.Text = strFolder
    End Sub
    Private Sub BtnVFS_Click(sender As Object, e As EventArgs) Handles BtnVFS.Click
        Dim strTitle As String = "Locate your installation directory of VFSMOD."
        Dim strFolder As String = SysFun.MyOpenFolderBrowser(strTitle, False)
        If Not strFolder = Nothing Then TxtVFS.Text = strFolder
    End Sub
End Class
