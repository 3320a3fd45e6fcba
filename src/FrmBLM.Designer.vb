<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBLM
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
        Me.LblFolder = New System.Windows.Forms.Label()
        Me.BtnRunBLM = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblFolder
        '
        Me.LblFolder.Location = New System.Drawing.Point(12, 15)
        Me.LblFolder.Name = "LblFolder"
        Me.LblFolder.Size = New System.Drawing.Size(396, 40)
        Me.LblFolder.TabIndex = 0
        '
        'BtnRunBLM
        '
        Me.BtnRunBLM.UseVisualStyleBackColor = True
        Me.BtnRunBLM.Location = New System.Drawing.Point(300, 70)
        Me.BtnRunBLM.Name = "BtnRunBLM"
        Me.BtnRunBLM.Size = New System.Drawing.Size(108, 25)
        Me.BtnRunBLM.TabIndex = 1
        Me.BtnRunBLM.Text = "Run BLM"
        '
        'FrmBLM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 110)
        Me.Controls.Add(Me.LblFolder)
        Me.Controls.Add(Me.BtnRunBLM)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FrmBLM"
        Me.Text = "Biotic Ligand Model (BLM)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblFolder As System.Windows.Forms.Label
    Friend WithEvents BtnRunBLM As System.Windows.Forms.Button
End Class
