<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSiteCode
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ObnSiteName = New System.Windows.Forms.RadioButton()
        Me.TxtFilter = New System.Windows.Forms.TextBox()
        Me.ObnSiteCode = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 71)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersWidth = 51
        Me.DataGridView1.Size = New System.Drawing.Size(523, 336)
        Me.DataGridView1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ObnSiteName)
        Me.GroupBox1.Controls.Add(Me.TxtFilter)
        Me.GroupBox1.Controls.Add(Me.ObnSiteCode)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(523, 53)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search by"
        '
        'ObnSiteName
        '
        Me.ObnSiteName.AutoSize = True
        Me.ObnSiteName.Checked = True
        Me.ObnSiteName.Location = New System.Drawing.Point(105, 22)
        Me.ObnSiteName.Name = "ObnSiteName"
        Me.ObnSiteName.Size = New System.Drawing.Size(86, 17)
        Me.ObnSiteName.TabIndex = 1
        Me.ObnSiteName.TabStop = True
        Me.ObnSiteName.Text = "SITE_NAME"
        Me.ObnSiteName.UseVisualStyleBackColor = True
        '
        'TxtFilter
        '
        Me.TxtFilter.Location = New System.Drawing.Point(296, 21)
        Me.TxtFilter.Name = "TxtFilter"
        Me.TxtFilter.Size = New System.Drawing.Size(191, 20)
        Me.TxtFilter.TabIndex = 3
        '
        'ObnSiteCode
        '
        Me.ObnSiteCode.AutoSize = True
        Me.ObnSiteCode.Location = New System.Drawing.Point(13, 23)
        Me.ObnSiteCode.Name = "ObnSiteCode"
        Me.ObnSiteCode.Size = New System.Drawing.Size(85, 17)
        Me.ObnSiteCode.TabIndex = 0
        Me.ObnSiteCode.Text = "SITE_CODE"
        Me.ObnSiteCode.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(10, 419)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(451, 26)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Notes: [1] Under development; not all crops and sites are included. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "[2] Always check" & _
    " the product labels to confirm/adjust the recommended scenario for modeling."
        '
        'FrmSiteCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(541, 454)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "FrmSiteCode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "PREM scenario based on PUR SITE_CODE"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ObnSiteName As System.Windows.Forms.RadioButton
    Friend WithEvents ObnSiteCode As System.Windows.Forms.RadioButton
    Friend WithEvents TxtFilter As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
