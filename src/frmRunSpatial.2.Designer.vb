<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRunSpatial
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
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.btnRunSpatial = New System.Windows.Forms.Button()
        Me.chkMTRS0 = New System.Windows.Forms.CheckBox()
        Me.txtMTRS0 = New System.Windows.Forms.TextBox()
        Me.pgbMTRS = New System.Windows.Forms.ProgressBar()
        Me.lblMTRS = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPURtable = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.obnRawPUR = New System.Windows.Forms.RadioButton()
        Me.obnProcessedPUR = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Main database:"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(166, 25)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(408, 22)
        Me.txtDatabase.TabIndex = 1
        Me.txtDatabase.Text = "C:\OBVAREN\SCM\imi\1.accdb"
        '
        'btnRunSpatial
        '
        Me.btnRunSpatial.Location = New System.Drawing.Point(514, 409)
        Me.btnRunSpatial.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRunSpatial.Name = "btnRunSpatial"
        Me.btnRunSpatial.Size = New System.Drawing.Size(60, 28)
        Me.btnRunSpatial.TabIndex = 76
        Me.btnRunSpatial.Text = "Spatial"
        Me.btnRunSpatial.UseVisualStyleBackColor = True
        '
        'chkMTRS0
        '
        Me.chkMTRS0.AutoSize = True
        Me.chkMTRS0.Location = New System.Drawing.Point(25, 217)
        Me.chkMTRS0.Name = "chkMTRS0"
        Me.chkMTRS0.Size = New System.Drawing.Size(232, 21)
        Me.chkMTRS0.TabIndex = 77
        Me.chkMTRS0.Text = "Resume simulation from MTRS="
        Me.chkMTRS0.UseVisualStyleBackColor = True
        '
        'txtMTRS0
        '
        Me.txtMTRS0.Location = New System.Drawing.Point(258, 215)
        Me.txtMTRS0.Name = "txtMTRS0"
        Me.txtMTRS0.Size = New System.Drawing.Size(100, 22)
        Me.txtMTRS0.TabIndex = 78
        '
        'pgbMTRS
        '
        Me.pgbMTRS.Location = New System.Drawing.Point(12, 415)
        Me.pgbMTRS.Name = "pgbMTRS"
        Me.pgbMTRS.Size = New System.Drawing.Size(316, 23)
        Me.pgbMTRS.TabIndex = 79
        Me.pgbMTRS.Visible = False
        '
        'lblMTRS
        '
        Me.lblMTRS.AutoSize = True
        Me.lblMTRS.Location = New System.Drawing.Point(334, 420)
        Me.lblMTRS.Name = "lblMTRS"
        Me.lblMTRS.Size = New System.Drawing.Size(89, 17)
        Me.lblMTRS.TabIndex = 80
        Me.lblMTRS.Text = "Simulating ..."
        Me.lblMTRS.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPURtable)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.obnRawPUR)
        Me.GroupBox1.Controls.Add(Me.obnProcessedPUR)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(549, 97)
        Me.GroupBox1.TabIndex = 81
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "PUR data table"
        '
        'txtPURtable
        '
        Me.txtPURtable.Location = New System.Drawing.Point(141, 26)
        Me.txtPURtable.Name = "txtPURtable"
        Me.txtPURtable.Size = New System.Drawing.Size(162, 22)
        Me.txtPURtable.TabIndex = 82
        Me.txtPURtable.Text = "PURtemp2016aggr"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 17)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Data type:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 17)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "Select a table:"
        '
        'obnRawPUR
        '
        Me.obnRawPUR.AutoSize = True
        Me.obnRawPUR.Location = New System.Drawing.Point(141, 63)
        Me.obnRawPUR.Name = "obnRawPUR"
        Me.obnRawPUR.Size = New System.Drawing.Size(140, 21)
        Me.obnRawPUR.TabIndex = 2
        Me.obnRawPUR.Text = "Raw query output"
        Me.obnRawPUR.UseVisualStyleBackColor = True
        '
        'obnProcessedPUR
        '
        Me.obnProcessedPUR.AutoSize = True
        Me.obnProcessedPUR.Checked = True
        Me.obnProcessedPUR.Location = New System.Drawing.Point(312, 63)
        Me.obnProcessedPUR.Name = "obnProcessedPUR"
        Me.obnProcessedPUR.Size = New System.Drawing.Size(122, 21)
        Me.obnProcessedPUR.TabIndex = 0
        Me.obnProcessedPUR.TabStop = True
        Me.obnProcessedPUR.Text = "Pre-processed"
        Me.obnProcessedPUR.UseVisualStyleBackColor = True
        '
        'frmRunSpatial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(588, 450)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblMTRS)
        Me.Controls.Add(Me.pgbMTRS)
        Me.Controls.Add(Me.txtMTRS0)
        Me.Controls.Add(Me.chkMTRS0)
        Me.Controls.Add(Me.btnRunSpatial)
        Me.Controls.Add(Me.txtDatabase)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRunSpatial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Spatially continous modeling (SCM mode of PREM)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pgbMTRS As System.Windows.Forms.ProgressBar
    Friend WithEvents lblMTRS As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents obnProcessedPUR As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents obnRawPUR As System.Windows.Forms.RadioButton
End Class
