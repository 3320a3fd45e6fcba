<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceivingWater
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceivingWater))
        Me.dgvReceivingWaterScenario = New System.Windows.Forms.DataGridView()
        Me.description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.unit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.variable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.bntSave = New System.Windows.Forms.Button()
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.dgvReceivingWaterScenario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvReceivingWaterScenario
        '
        Me.dgvReceivingWaterScenario.AllowUserToAddRows = False
        Me.dgvReceivingWaterScenario.AllowUserToDeleteRows = False
        Me.dgvReceivingWaterScenario.AllowUserToResizeRows = False
        Me.dgvReceivingWaterScenario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReceivingWaterScenario.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.description, Me.unit, Me.variable, Me.value})
        Me.dgvReceivingWaterScenario.Location = New System.Drawing.Point(13, 36)
        Me.dgvReceivingWaterScenario.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvReceivingWaterScenario.Name = "dgvReceivingWaterScenario"
        Me.dgvReceivingWaterScenario.RowHeadersWidth = 51
        Me.dgvReceivingWaterScenario.RowTemplate.Height = 24
        Me.dgvReceivingWaterScenario.Size = New System.Drawing.Size(892, 444)
        Me.dgvReceivingWaterScenario.TabIndex = 50
        '
        'description
        '
        Me.description.HeaderText = "description"
        Me.description.MinimumWidth = 6
        Me.description.Name = "description"
        Me.description.ReadOnly = True
        Me.description.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.description.Width = 350
        '
        'unit
        '
        Me.unit.HeaderText = "unit"
        Me.unit.MinimumWidth = 6
        Me.unit.Name = "unit"
        Me.unit.ReadOnly = True
        Me.unit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.unit.Width = 50
        '
        'variable
        '
        Me.variable.HeaderText = "variable"
        Me.variable.MinimumWidth = 6
        Me.variable.Name = "variable"
        Me.variable.ReadOnly = True
        Me.variable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.variable.Width = 125
        '
        'value
        '
        Me.value.HeaderText = "value"
        Me.value.MinimumWidth = 6
        Me.value.Name = "value"
        Me.value.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.value.Width = 125
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 17)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Scenario name:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(117, 10)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(100, 17)
        Me.lblName.TabIndex = 52
        Me.lblName.Text = "USEPA pond"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(828, 4)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(68, 28)
        Me.btnCancel.TabIndex = 75
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'bntSave
        '
        Me.bntSave.Location = New System.Drawing.Point(667, 4)
        Me.bntSave.Margin = New System.Windows.Forms.Padding(4)
        Me.bntSave.Name = "bntSave"
        Me.bntSave.Size = New System.Drawing.Size(68, 28)
        Me.bntSave.TabIndex = 76
        Me.bntSave.Text = "Save"
        Me.bntSave.UseVisualStyleBackColor = True
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Location = New System.Drawing.Point(745, 4)
        Me.btnSaveAs.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(75, 28)
        Me.btnSaveAs.TabIndex = 77
        Me.btnSaveAs.Text = "Save As"
        Me.btnSaveAs.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 484)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(723, 34)
        Me.Label2.TabIndex = 78
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'frmReceivingWater
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(910, 542)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSaveAs)
        Me.Controls.Add(Me.bntSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvReceivingWaterScenario)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmReceivingWater"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Modeling scenario for receiving water body"
        CType(Me.dgvReceivingWaterScenario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvReceivingWaterScenario As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents bntSave As System.Windows.Forms.Button
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents description As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents unit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents variable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents value As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
