' Dialog that attaches a site to a modeling scenario. FormINI stores the site code and database,
' looks up the site name and shows the form modally. OK parses the pattern number, adds a
' Scenario_Site record and closes. FormINI then returns that number, or -1 when the dialog closes
' without OK.
Imports System.Windows.Forms

Public Class frmSiteScenarioMap
    Dim SITE_CODE As Integer
    Dim USEPATTERN As Integer
    Dim SITE_NAME As String
    Dim dbase As DAO.Database

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If (cbxScenario.SelectedIndex = -1) Then
            MsgBox("Please select a modeling scenario.")
            Exit Sub
        End If
        Dim xx As String
        xx = cbxScenario.SelectedItem.ToString

        Dim yy As Integer
        yy = xx.IndexOf(")")
        ' Takes the text between the first character and the first ")", e.g. "(12) ..." gives 12,
        ' converted implicitly to Integer.
        USEPATTERN = xx.Substring(1, yy - 1)
        Call AddNewSite()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Function FormINI(ByVal SITE_CODE1 As Integer, ByVal dbase1 As DAO.Database) As Integer
        SITE_CODE = SITE_CODE1
        dbase = dbase1
        SITE_NAME = PREM.TableFun.myGetMDBValue(dbase1, "site_local", "SITE_NAME", "SITE_CODE=" & SITE_CODE)
        lblSite_Code.Text = SITE_CODE
        lblSITE_NAME.Text = SITE_NAME
        Me.ShowDialog()
        If (Me.DialogResult = Windows.Forms.DialogResult.OK) Then
            FormINI = USEPATTERN
        Else
            FormINI = -1
        End If

    End Function

    Private Sub AddNewSite()
        Dim rs As DAO.Recordset
        rs = dbase.OpenRecordset("Scenario_Site", DAO.RecordsetTypeEnum.dbOpenDynaset)
        rs.AddNew()
        rs.Fields("SITE_CODE").Value = SITE_CODE
        rs.Fields("SITE_NAME").Value = SITE_NAME
        rs.Fields("usePattern").Value = USEPATTERN
        rs.Update()
        rs.Close()
        rs = Nothing
    End Sub
End Class
