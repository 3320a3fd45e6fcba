' Starts the external HENRYNT program from the folder held in FrmMain.strPathEPI, shows a message
' instead when IsRunning reports a copy already running, and opens reference web pages from link
' labels.
Imports System.IO
Imports PREM.SysFun

Public Class FrmHENRY
    Private Sub LblSMILES_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("https://pubchem.ncbi.nlm.nih.gov/")
    End Sub

    Private Sub BtnHenryWin_Click(sender As Object, e As EventArgs) Handles BtnHenryWin.Click
        Const ModuleName As String = "HENRYNT"

        If IsRunning(ModuleName) = True Then
            Dim Msg As String = "Another copy of HenryWin is running."
            MsgBox(Msg)
        Else
            ' Disposing the Process object releases only its handle, and the started program keeps
            ' running.
            Using pHENRY As New System.Diagnostics.Process

            ' Relative paths used by the program resolve against its own folder.
            pHENRY.StartInfo.WorkingDirectory = FrmMain.strPathEPI
            pHENRY.StartInfo.FileName = Path.Combine(FrmMain.strPathEPI, ModuleName & ".exe")

            ' Without shell execution, FileName must point at the executable itself, which
            ' Path.Combine builds.
            pHENRY.StartInfo.UseShellExecute = False
            pHENRY.Start() ' Starts the whole exe file
            End Using

        End If
    End Sub

    Private Sub LblLinkSMILES_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LblLinkSMILES.LinkClicked
        System.Diagnostics.Process.Start("https://pubchem.ncbi.nlm.nih.gov/")
    End Sub

    Private Sub LblLinkHenry_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LblLinkHenry.LinkClicked
        System.Diagnostics.Process.Start("https://www.epa.gov/sites/default/files/2016-03/documents/volatilization_algorithm_guidance.pdf#page=16")
    End Sub
End Class
