<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbout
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAbout))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.BtnVFS = New System.Windows.Forms.Button()
        Me.BtnEPI = New System.Windows.Forms.Button()
        Me.BtnBLM = New System.Windows.Forms.Button()
        Me.BtnUpdate = New System.Windows.Forms.Button()
        Me.TxtVFS = New System.Windows.Forms.TextBox()
        Me.TxtEPI = New System.Windows.Forms.TextBox()
        Me.ChkVFS = New System.Windows.Forms.CheckBox()
        Me.ChkEPI = New System.Windows.Forms.CheckBox()
        Me.TxtBLM = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ChkBLM = New System.Windows.Forms.CheckBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 17)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Label1, filled at the main GUI loading"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(294, 51)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Surface Water Protection Program" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Environmental Monitoring Branch" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Example Regional Agency"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(3, 49)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(559, 242)
        Me.TabControl1.TabIndex = 13
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage1.Size = New System.Drawing.Size(551, 213)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Technical support"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 82)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(148, 17)
        Me.LinkLabel1.TabIndex = 14
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Surface Water Models"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(379, 68)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "For model questions on PREM, contact:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Jordan Sample, Ph.D." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "100" &
            " Example Street, P.O. Box 0000, Sampletown, 00000" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phone: (555) 555-0100; E-mail: modelsupport@agency.example"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.LinkLabel2)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage2.Size = New System.Drawing.Size(551, 213)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Core models"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(12, 132)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(246, 17)
        Me.LinkLabel2.TabIndex = 15
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Models for Pesticide Risk Assessment"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(476, 102)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.BtnVFS)
        Me.TabPage3.Controls.Add(Me.BtnEPI)
        Me.TabPage3.Controls.Add(Me.BtnBLM)
        Me.TabPage3.Controls.Add(Me.BtnUpdate)
        Me.TabPage3.Controls.Add(Me.TxtVFS)
        Me.TabPage3.Controls.Add(Me.TxtEPI)
        Me.TabPage3.Controls.Add(Me.ChkVFS)
        Me.TabPage3.Controls.Add(Me.ChkEPI)
        Me.TabPage3.Controls.Add(Me.TxtBLM)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.ChkBLM)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(551, 213)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Other models"
        '
        'BtnVFS
        '
        Me.BtnVFS.Enabled = False
        Me.BtnVFS.Location = New System.Drawing.Point(508, 135)
        Me.BtnVFS.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnVFS.Name = "BtnVFS"
        Me.BtnVFS.Size = New System.Drawing.Size(32, 25)
        Me.BtnVFS.TabIndex = 17
        Me.BtnVFS.Text = "..."
        Me.BtnVFS.UseVisualStyleBackColor = True
        '
        'BtnEPI
        '
        Me.BtnEPI.Enabled = False
        Me.BtnEPI.Location = New System.Drawing.Point(508, 98)
        Me.BtnEPI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnEPI.Name = "BtnEPI"
        Me.BtnEPI.Size = New System.Drawing.Size(32, 25)
        Me.BtnEPI.TabIndex = 16
        Me.BtnEPI.Text = "..."
        Me.BtnEPI.UseVisualStyleBackColor = True
        '
        'BtnBLM
        '
        Me.BtnBLM.Enabled = False
        Me.BtnBLM.Location = New System.Drawing.Point(508, 62)
        Me.BtnBLM.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnBLM.Name = "BtnBLM"
        Me.BtnBLM.Size = New System.Drawing.Size(32, 25)
        Me.BtnBLM.TabIndex = 15
        Me.BtnBLM.Text = "..."
        Me.BtnBLM.UseVisualStyleBackColor = True
        '
        'BtnUpdate
        '
        Me.BtnUpdate.Location = New System.Drawing.Point(445, 172)
        Me.BtnUpdate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.BtnUpdate.Name = "BtnUpdate"
        Me.BtnUpdate.Size = New System.Drawing.Size(84, 28)
        Me.BtnUpdate.TabIndex = 14
        Me.BtnUpdate.Text = "Save"
        Me.BtnUpdate.UseVisualStyleBackColor = True
        '
        'TxtVFS
        '
        Me.TxtVFS.Enabled = False
        Me.TxtVFS.Location = New System.Drawing.Point(193, 135)
        Me.TxtVFS.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TxtVFS.Name = "TxtVFS"
        Me.TxtVFS.Size = New System.Drawing.Size(308, 22)
        Me.TxtVFS.TabIndex = 7
        '
        'TxtEPI
        '
        Me.TxtEPI.Enabled = False
        Me.TxtEPI.Location = New System.Drawing.Point(193, 98)
        Me.TxtEPI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TxtEPI.Name = "TxtEPI"
        Me.TxtEPI.Size = New System.Drawing.Size(308, 22)
        Me.TxtEPI.TabIndex = 6
        '
        'ChkVFS
        '
        Me.ChkVFS.AutoSize = True
        Me.ChkVFS.Location = New System.Drawing.Point(13, 135)
        Me.ChkVFS.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChkVFS.Name = "ChkVFS"
        Me.ChkVFS.Size = New System.Drawing.Size(88, 21)
        Me.ChkVFS.TabIndex = 4
        Me.ChkVFS.Text = "VFSMOD"
        Me.ChkVFS.UseVisualStyleBackColor = True
        '
        'ChkEPI
        '
        Me.ChkEPI.AutoSize = True
        Me.ChkEPI.Location = New System.Drawing.Point(13, 98)
        Me.ChkEPI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChkEPI.Name = "ChkEPI"
        Me.ChkEPI.Size = New System.Drawing.Size(87, 21)
        Me.ChkEPI.TabIndex = 3
        Me.ChkEPI.Text = "EPI Suite"
        Me.ChkEPI.UseVisualStyleBackColor = True
        '
        'TxtBLM
        '
        Me.TxtBLM.Enabled = False
        Me.TxtBLM.Location = New System.Drawing.Point(193, 59)
        Me.TxtBLM.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TxtBLM.Name = "TxtBLM"
        Me.TxtBLM.Size = New System.Drawing.Size(308, 22)
        Me.TxtBLM.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 18)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(498, 34)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Optional models (if provided by user, the corresponding modeling capabilities " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "will be available in PREM)"
        '
        'ChkBLM
        '
        Me.ChkBLM.AutoSize = True
        Me.ChkBLM.Location = New System.Drawing.Point(13, 62)
        Me.ChkBLM.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ChkBLM.Name = "ChkBLM"
        Me.ChkBLM.Size = New System.Drawing.Size(153, 21)
        Me.ChkBLM.TabIndex = 0
        Me.ChkBLM.Text = "Biotic Ligand Model"
        Me.ChkBLM.UseVisualStyleBackColor = True
        '
        'FrmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 295)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Label3 As Label
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents Label4 As Label
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Label5 As Label
    Friend WithEvents ChkBLM As CheckBox
    Friend WithEvents ChkVFS As CheckBox
    Friend WithEvents ChkEPI As CheckBox
    Friend WithEvents TxtBLM As TextBox
    Friend WithEvents TxtVFS As TextBox
    Friend WithEvents TxtEPI As TextBox
    Friend WithEvents BtnUpdate As Button
    Friend WithEvents BtnVFS As Button
    Friend WithEvents BtnEPI As Button
    Friend WithEvents BtnBLM As Button
End Class
