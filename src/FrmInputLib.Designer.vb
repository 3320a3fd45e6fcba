<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInputLib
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
        Me.CbxTable = New System.Windows.Forms.ComboBox()
        Me.DgvTable = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Table:"
        '
        'CbxTable
        '
        Me.CbxTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxTable.Location = New System.Drawing.Point(60, 12)
        Me.CbxTable.Name = "CbxTable"
        Me.CbxTable.Size = New System.Drawing.Size(220, 21)
        Me.CbxTable.TabIndex = 1
        '
        'DgvTable
        '
        Me.DgvTable.AllowUserToAddRows = False
        Me.DgvTable.AllowUserToDeleteRows = False
        Me.DgvTable.ReadOnly = True
        Me.DgvTable.Anchor = CType(15, System.Windows.Forms.AnchorStyles)
        Me.DgvTable.Location = New System.Drawing.Point(12, 42)
        Me.DgvTable.Name = "DgvTable"
        Me.DgvTable.Size = New System.Drawing.Size(616, 366)
        Me.DgvTable.TabIndex = 2
        '
        'FrmInputLib
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 420)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CbxTable)
        Me.Controls.Add(Me.DgvTable)
        Me.Name = "FrmInputLib"
        Me.Text = "Input library"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CbxTable As System.Windows.Forms.ComboBox
    Friend WithEvents DgvTable As System.Windows.Forms.DataGridView
End Class
