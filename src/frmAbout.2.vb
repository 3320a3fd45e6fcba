''' <summary>
''' Opens a fixed web page in the system's default handler when either of the form's two link labels
''' is clicked, passing the address string straight to Process.Start.
''' </summary>
Public Class frmAbout

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim myUrl As String = "https://www.epa.gov/pesticide-science-and-assessing-pesticide-risks/models-pesticide-risk-assessment"
        System.Diagnostics.Process.Start(myUrl)
    End Sub

    ''' <summary>
    ''' Neither handler reads e.Link, so any link area within a label opens that label's one
    ''' address.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim myUrl As String = "https://www.agency.example/docs/surfacewater/sw_models.htm"
        System.Diagnostics.Process.Start(myUrl)
    End Sub
End Class
