<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDegradates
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
        Me.cbxChemname = New System.Windows.Forms.ComboBox()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cbxChemname
        '
        Me.cbxChemname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxChemname.FormattingEnabled = True
        Me.cbxChemname.Location = New System.Drawing.Point(12, 12)
        Me.cbxChemname.Name = "cbxChemname"
        Me.cbxChemname.Size = New System.Drawing.Size(283, 24)
        Me.cbxChemname.TabIndex = 2
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(211, 43)
        Me.btnRun.Margin = New System.Windows.Forms.Padding(4)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(84, 28)
        Me.btnRun.TabIndex = 52
        Me.btnRun.Text = "Select"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'frmDegradates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 78)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.cbxChemname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDegradates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select a degradate"
        Me.ResumeLayout(False)

    End Sub
End Class
