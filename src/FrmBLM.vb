Imports System.IO
Imports PREM.SysFun

''' <summary>Starts the Biotic Ligand Model from the user's BLM folder (strPathBLM, set in About).</summary>
Public Class FrmBLM
    Private Sub FrmBLM_Load(sender As Object, e As EventArgs) Handles Me.Load
        LblFolder.Text = "BLM folder: " & FrmMain.strPathBLM & vbCrLf &
            "With the BLM option, PREM scales water concentrations by the final acute values of the weather file's ecoregion."
    End Sub

    Private Sub BtnRunBLM_Click(sender As Object, e As EventArgs) Handles BtnRunBLM.Click
        Const ModuleName As String = "blm_212g"
        ' When IsRunning reports the module name as already running, the handler returns before a
        ' second copy is started.
        If IsRunning(ModuleName) Then
            MsgBox("Another copy of BLM is running.")
            Exit Sub
        End If
        Dim pBLM As New Process
        ' The working directory is the BLM folder, so the executable runs from its own folder.
        ' With UseShellExecute off, FileName is started directly as the executable. The process is
        ' not waited on.
        pBLM.StartInfo.WorkingDirectory = FrmMain.strPathBLM
        pBLM.StartInfo.FileName = Path.Combine(FrmMain.strPathBLM, ModuleName & ".exe")
        pBLM.StartInfo.UseShellExecute = False
        pBLM.Start()
    End Sub
End Class
