<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDrift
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
        Me.TxtBuffer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtDrift = New System.Windows.Forms.TextBox()
        Me.BtnCalculate = New System.Windows.Forms.Button()
        Me.BtnApply = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Buffer distance to water body (ft):"
        '
        'TxtBuffer
        '
        Me.TxtBuffer.Location = New System.Drawing.Point(220, 12)
        Me.TxtBuffer.Name = "TxtBuffer"
        Me.TxtBuffer.Size = New System.Drawing.Size(95, 20)
        Me.TxtBuffer.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(180, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Spray drift fraction:"
        '
        'TxtDrift
        '
        Me.TxtDrift.ReadOnly = True
        Me.TxtDrift.Location = New System.Drawing.Point(220, 42)
        Me.TxtDrift.Name = "TxtDrift"
        Me.TxtDrift.Size = New System.Drawing.Size(95, 20)
        Me.TxtDrift.TabIndex = 3
        '
        'BtnCalculate
        '
        Me.BtnCalculate.UseVisualStyleBackColor = True
        Me.BtnCalculate.Location = New System.Drawing.Point(140, 80)
        Me.BtnCalculate.Name = "BtnCalculate"
        Me.BtnCalculate.Size = New System.Drawing.Size(85, 25)
        Me.BtnCalculate.TabIndex = 4
        Me.BtnCalculate.Text = "Calculate"
        '
        'BtnApply
        '
        Me.BtnApply.UseVisualStyleBackColor = True
        Me.BtnApply.Location = New System.Drawing.Point(230, 80)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(85, 25)
        Me.BtnApply.TabIndex = 5
        Me.BtnApply.Text = "Apply"
        '
        'FrmDrift
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(330, 120)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtBuffer)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtDrift)
        Me.Controls.Add(Me.BtnCalculate)
        Me.Controls.Add(Me.BtnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "FrmDrift"
        Me.Text = "Spray drift calculator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtBuffer As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtDrift As System.Windows.Forms.TextBox
    Friend WithEvents BtnCalculate As System.Windows.Forms.Button
    Friend WithEvents BtnApply As System.Windows.Forms.Button
End Class
