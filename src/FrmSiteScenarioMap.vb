' Links a site code to a chosen modeling scenario. FormINI must run first: it stores the database,
' reads the site name from site_local and shows the dialog modally. On OK, the usage pattern
' number is read from the selected scenario text and written with the site into Scenario_Site.
' FormINI then returns that number, or -1 if the dialog closed any other way.
Imports PREM.TableFun
Imports DAO
Public Class FrmSiteScenarioMap

    Dim SITE_CODE As Integer
    Dim USEPATTERN As Integer
    Dim SITE_NAME As String
    Dim dbase As Database

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If cbxScenario.SelectedIndex = -1 Then
            MsgBox("Please select a modeling scenario.")
            Exit Sub
        End If
        Dim datafield As String = cbxScenario.SelectedItem.ToString
        Dim FIND As Integer = datafield.IndexOf(")")
        ' Takes the text between the first character and the first ")", so "(3) Corn" gives 3.
        USEPATTERN = CInt(datafield.Substring(1, FIND - 1))
        AddNewSite()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Public Function FormINI(SITE_CODE1 As Integer, dbase1 As Database) As Integer
        SITE_CODE = SITE_CODE1
        dbase = dbase1
        SITE_NAME = CStr(MyGetMDBValue(dbase1, "site_local", "SITE_NAME", "SITE_CODE=" & SITE_CODE))
        lblSite_Code.Text = CStr(SITE_CODE)
        lblSITE_NAME.Text = SITE_NAME
        ShowDialog()

        If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Return USEPATTERN

        Else
            Return -1
        End If

    End Function

    Private Sub AddNewSite()
        Dim rs As Recordset
        ' A dynaset recordset is opened so that AddNew and Update can append the new row.
        rs = dbase.OpenRecordset("Scenario_Site", RecordsetTypeEnum.dbOpenDynaset)
        rs.AddNew()
        rs.Fields("SITE_CODE").Value = SITE_CODE
        rs.Fields("SITE_NAME").Value = SITE_NAME
        rs.Fields("usePattern").Value = USEPATTERN
        rs.Update()
        rs.Close()
    End Sub


End Class
