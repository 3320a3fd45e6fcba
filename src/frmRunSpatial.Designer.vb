<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRunSpatial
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.btnRunSpatial = New System.Windows.Forms.Button()
        Me.chkMTRS0 = New System.Windows.Forms.CheckBox()
        Me.txtMTRS0 = New System.Windows.Forms.TextBox()
        Me.pgbSITE = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.GrpModel = New System.Windows.Forms.GroupBox()
        Me.txtPURtable = New System.Windows.Forms.TextBox()
        Me.chkHUC12filter = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ChkLoad = New System.Windows.Forms.CheckBox()
        Me.GrpModel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Main database:"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(140, 34)
        Me.txtDatabase.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(408, 22)
        Me.txtDatabase.TabIndex = 1
        Me.txtDatabase.Text = "D:\telework\PREM\PREMplus_SCM_imi\1.mdb"
        '
        'btnRunSpatial
        '
        Me.btnRunSpatial.Location = New System.Drawing.Point(508, 374)
        Me.btnRunSpatial.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnRunSpatial.Name = "btnRunSpatial"
        Me.btnRunSpatial.Size = New System.Drawing.Size(67, 28)
        Me.btnRunSpatial.TabIndex = 76
        Me.btnRunSpatial.Text = "Spatial"
        Me.btnRunSpatial.UseVisualStyleBackColor = True
        '
        'chkMTRS0
        '
        Me.chkMTRS0.AutoSize = True
        Me.chkMTRS0.Location = New System.Drawing.Point(20, 106)
        Me.chkMTRS0.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkMTRS0.Name = "chkMTRS0"
        Me.chkMTRS0.Size = New System.Drawing.Size(221, 20)
        Me.chkMTRS0.TabIndex = 77
        Me.chkMTRS0.Text = "Resume simulation from MTRS="
        Me.chkMTRS0.UseVisualStyleBackColor = True
        '
        'txtMTRS0
        '
        Me.txtMTRS0.Location = New System.Drawing.Point(247, 102)
        Me.txtMTRS0.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtMTRS0.Name = "txtMTRS0"
        Me.txtMTRS0.Size = New System.Drawing.Size(100, 22)
        Me.txtMTRS0.TabIndex = 78
        '
        'pgbSITE
        '
        Me.pgbSITE.Location = New System.Drawing.Point(12, 415)
        Me.pgbSITE.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.pgbSITE.Name = "pgbSITE"
        Me.pgbSITE.Size = New System.Drawing.Size(316, 23)
        Me.pgbSITE.TabIndex = 79
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(333, 420)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(29, 16)
        Me.lblStatus.TabIndex = 80
        Me.lblStatus.Text = "Idle"
        '
        'GrpModel
        '
        Me.GrpModel.Controls.Add(Me.txtPURtable)
        Me.GrpModel.Controls.Add(Me.chkHUC12filter)
        Me.GrpModel.Controls.Add(Me.Label2)
        Me.GrpModel.Controls.Add(Me.txtDatabase)
        Me.GrpModel.Controls.Add(Me.Label1)
        Me.GrpModel.Controls.Add(Me.chkMTRS0)
        Me.GrpModel.Controls.Add(Me.txtMTRS0)
        Me.GrpModel.Location = New System.Drawing.Point(25, 62)
        Me.GrpModel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpModel.Name = "GrpModel"
        Me.GrpModel.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GrpModel.Size = New System.Drawing.Size(569, 177)
        Me.GrpModel.TabIndex = 81
        Me.GrpModel.TabStop = False
        Me.GrpModel.Text = "Model configurations"
        '
        'txtPURtable
        '
        Me.txtPURtable.Location = New System.Drawing.Point(140, 74)
        Me.txtPURtable.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtPURtable.Name = "txtPURtable"
        Me.txtPURtable.Size = New System.Drawing.Size(161, 22)
        Me.txtPURtable.TabIndex = 82
        Me.txtPURtable.Text = "IMIagub2018"
        '
        'chkHUC12filter
        '
        Me.chkHUC12filter.AutoSize = True
        Me.chkHUC12filter.Checked = True
        Me.chkHUC12filter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHUC12filter.Location = New System.Drawing.Point(20, 132)
        Me.chkHUC12filter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.chkHUC12filter.Name = "chkHUC12filter"
        Me.chkHUC12filter.Size = New System.Drawing.Size(378, 20)
        Me.chkHUC12filter.TabIndex = 82
        Me.chkHUC12filter.Text = "Apply [HUC12filter] and only simulate the selected sections"
        Me.chkHUC12filter.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 16)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "PUT table name:"
        '
        'ChkLoad
        '
        Me.ChkLoad.AutoSize = True
        Me.ChkLoad.Location = New System.Drawing.Point(25, 36)
        Me.ChkLoad.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ChkLoad.Name = "ChkLoad"
        Me.ChkLoad.Size = New System.Drawing.Size(160, 20)
        Me.ChkLoad.TabIndex = 83
        Me.ChkLoad.Text = "Read previous results"
        Me.ChkLoad.UseVisualStyleBackColor = True
        '
        'FrmRunSpatial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 450)
        Me.Controls.Add(Me.ChkLoad)
        Me.Controls.Add(Me.GrpModel)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.pgbSITE)
        Me.Controls.Add(Me.btnRunSpatial)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmRunSpatial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Spatially continous modeling (SCM mode of PREM)"
        Me.GrpModel.ResumeLayout(False)
        Me.GrpModel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents btnRunSpatial As System.Windows.Forms.Button
    Friend WithEvents chkMTRS0 As System.Windows.Forms.CheckBox
    Friend WithEvents txtMTRS0 As System.Windows.Forms.TextBox
    Friend WithEvents pgbSITE As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents GrpModel As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPURtable As System.Windows.Forms.TextBox
    Friend WithEvents chkHUC12filter As System.Windows.Forms.CheckBox
    Friend WithEvents ChkLoad As System.Windows.Forms.CheckBox
End Class
