<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDegradates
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
        Me.cbxChemname = New System.Windows.Forms.ComboBox()
        Me.BtnRun = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cbxChemname
        '
        Me.cbxChemname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxChemname.FormattingEnabled = True
        Me.cbxChemname.Location = New System.Drawing.Point(12, 12)
        Me.cbxChemname.Name = "cbxChemname"
        Me.cbxChemname.Size = New System.Drawing.Size(283, 24)
        Me.cbxChemname.TabIndex = 3
        '
        'BtnRun
        '
        Me.BtnRun.Location = New System.Drawing.Point(211, 49)
        Me.BtnRun.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnRun.Name = "BtnRun"
        Me.BtnRun.Size = New System.Drawing.Size(84, 28)
        Me.BtnRun.TabIndex = 53
        Me.BtnRun.Text = "Select"
        Me.BtnRun.UseVisualStyleBackColor = True
        '
        'FrmDegradates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(309, 90)
        Me.Controls.Add(Me.BtnRun)
        Me.Controls.Add(Me.cbxChemname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "FrmDegradates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select a degradate"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cbxChemname As ComboBox
    Friend WithEvents BtnRun As Button
End Class
