<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSiteScenarioMap
    Inherits System.Windows.Forms.Form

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

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxScenario = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblSite_Code = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSITE_NAME = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please select the modeling scenario for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cbxScenario
        '
        Me.cbxScenario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxScenario.FormattingEnabled = True
        Me.cbxScenario.Items.AddRange(New Object() {"(60) CAalfalfa_WirrigOP", "(61) CAalmond_WirrigSTD", "(62) CAColeCropRLF_V2", "(63) CAcitrus_WirrigSTD", "(64) CAcornOP", "(65) CAcotton_WirrigSTD", "(66) CAWheatRLF_V2", "(67) CAgrapes_WirrigSTD", "(68) CAlettuceSTD", "(69) CAnurserySTD_V2", "(70) CAfruit_WirrigSTD", "(71) CARowCropRLF_V2", "(72) CAStrawberry-noplasticRLF_V2", "(73) CAsugarbeet_WirrigOP", "(74) CAtomato_WirrigSTD", "(75) CATurfRLF", "(76) CAAvocadoRLF_V2", "(77) CAMelonsRLF_V2", "(78) CAonion_WirrigSTD", "(79) CAPotatoRLF_V2", "(80) ORmintSTD"})
        Me.cbxScenario.Location = New System.Drawing.Point(15, 128)
        Me.cbxScenario.Name = "cbxScenario"
        Me.cbxScenario.Size = New System.Drawing.Size(259, 24)
        Me.cbxScenario.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(199, 158)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblSite_Code
        '
        Me.lblSite_Code.AutoSize = True
        Me.lblSite_Code.Location = New System.Drawing.Point(111, 39)
        Me.lblSite_Code.Name = "lblSite_Code"
        Me.lblSite_Code.Size = New System.Drawing.Size(40, 17)
        Me.lblSite_Code.TabIndex = 3
        Me.lblSite_Code.Text = "0000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "SITE_CODE="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "SITE_NAME="
        '
        'lblSITE_NAME
        '
        Me.lblSITE_NAME.AutoSize = True
        Me.lblSITE_NAME.Location = New System.Drawing.Point(111, 63)
        Me.lblSITE_NAME.MaximumSize = New System.Drawing.Size(200, 0)
        Me.lblSITE_NAME.Name = "lblSITE_NAME"
        Me.lblSITE_NAME.Size = New System.Drawing.Size(40, 17)
        Me.lblSITE_NAME.TabIndex = 6
        Me.lblSITE_NAME.Text = "0000"
        '
        'frmSiteScenarioMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(295, 184)
        Me.Controls.Add(Me.lblSITE_NAME)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblSite_Code)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cbxScenario)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSiteScenarioMap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lookup table between site code and scenario"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
