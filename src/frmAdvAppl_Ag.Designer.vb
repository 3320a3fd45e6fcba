<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvAppl_Ag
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
        Me.chkApps = New System.Windows.Forms.CheckBox()
        Me.dgvApps = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpApps = New System.Windows.Forms.GroupBox()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnApps = New System.Windows.Forms.Button()
        Me.txtApps = New System.Windows.Forms.TextBox()
        Me.btnSubmit = New System.Windows.Forms.Button()
        CType(Me.dgvApps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpApps.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkApps
        '
        Me.chkApps.AutoSize = True
        Me.chkApps.Location = New System.Drawing.Point(12, 12)
        Me.chkApps.Name = "chkApps"
        Me.chkApps.Size = New System.Drawing.Size(488, 38)
        Me.chkApps.TabIndex = 0
        Me.chkApps.Text = "Use the following data for individual applications, and discard the overall " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "application i" & _
    "nformation in the main interface."
        Me.chkApps.UseVisualStyleBackColor = True
        '
        'dgvApps
        '
        Me.dgvApps.AllowUserToAddRows = False
        Me.dgvApps.AllowUserToDeleteRows = False
        Me.dgvApps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvApps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.dgvApps.Location = New System.Drawing.Point(6, 55)
        Me.dgvApps.Name = "dgvApps"
        Me.dgvApps.RowTemplate.Height = 24
        Me.dgvApps.Size = New System.Drawing.Size(662, 319)
        Me.dgvApps.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.HeaderText = "Rday"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 50
        '
        'Column2
        '
        Me.Column2.HeaderText = "Application rate (kg/ha)"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 110
        '
        'Column3
        '
        Me.Column3.HeaderText = "CAM"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 50
        '
        'Column4
        '
        Me.Column4.HeaderText = "Incorporation depth (cm)"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "T-band split (0~1)"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Application efficiency (0~1)"
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        Me.Column7.HeaderText = "Drift fraction (0~1)"
        Me.Column7.Name = "Column7"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Number of applications per year/season"
        '
        'grpApps
        '
        Me.grpApps.Controls.Add(Me.LinkLabel1)
        Me.grpApps.Controls.Add(Me.Label2)
        Me.grpApps.Controls.Add(Me.btnApps)
        Me.grpApps.Controls.Add(Me.txtApps)
        Me.grpApps.Controls.Add(Me.Label1)
        Me.grpApps.Controls.Add(Me.dgvApps)
        Me.grpApps.Enabled = False
        Me.grpApps.Location = New System.Drawing.Point(6, 56)
        Me.grpApps.Name = "grpApps"
        Me.grpApps.Size = New System.Drawing.Size(674, 438)
        Me.grpApps.TabIndex = 3
        Me.grpApps.TabStop = False
        Me.grpApps.Text = "Data for individual applications"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(6, 394)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(231, 17)
        Me.LinkLabel1.TabIndex = 6
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "CAM = chemical application method"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 377)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(572, 51)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Rday = days relative to the first application" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Incorporation depth is" & _
    " only required for CAM=4~9; T-band split is only required for CAM=7"
        '
        'btnApps
        '
        Me.btnApps.Location = New System.Drawing.Point(388, 27)
        Me.btnApps.Name = "btnApps"
        Me.btnApps.Size = New System.Drawing.Size(75, 23)
        Me.btnApps.TabIndex = 4
        Me.btnApps.Text = "Update"
        Me.btnApps.UseVisualStyleBackColor = True
        '
        'txtApps
        '
        Me.txtApps.Location = New System.Drawing.Point(272, 27)
        Me.txtApps.Name = "txtApps"
        Me.txtApps.Size = New System.Drawing.Size(100, 22)
        Me.txtApps.TabIndex = 3
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(605, 507)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(75, 23)
        Me.btnSubmit.TabIndex = 73
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'frmAdvAppl_Ag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 542)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.grpApps)
        Me.Controls.Add(Me.chkApps)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAdvAppl_Ag"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Editor of agricultural applications"
        CType(Me.dgvApps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpApps.ResumeLayout(False)
        Me.grpApps.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkApps As System.Windows.Forms.CheckBox
    Friend WithEvents dgvApps As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpApps As System.Windows.Forms.GroupBox
    Friend WithEvents btnApps As System.Windows.Forms.Button
    Friend WithEvents txtApps As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
