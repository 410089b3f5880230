<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormQueryFilterAssistant
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormQueryFilterAssistant))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ColumnField = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnSign = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnOption = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnLow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnHigh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnField, Me.ColumnSign, Me.ColumnOption, Me.ColumnLow, Me.ColumnHigh})
        Me.DataGridView1.Location = New System.Drawing.Point(11, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(560, 200)
        Me.DataGridView1.TabIndex = 0
        '
        'ColumnField
        '
        Me.ColumnField.HeaderText = "Selection field"
        Me.ColumnField.Name = "ColumnField"
        Me.ColumnField.Width = 140
        '
        'ColumnSign
        '
        Me.ColumnSign.HeaderText = "Sign"
        Me.ColumnSign.Items.AddRange(New Object() {"I", "E"})
        Me.ColumnSign.Name = "ColumnSign"
        Me.ColumnSign.Width = 50
        '
        'ColumnOption
        '
        Me.ColumnOption.HeaderText = "Option"
        Me.ColumnOption.Items.AddRange(New Object() {"EQ", "NE", "GT", "GE", "LT", "LE", "BT", "NB", "CP", "NP"})
        Me.ColumnOption.Name = "ColumnOption"
        Me.ColumnOption.Width = 60
        '
        'ColumnLow
        '
        Me.ColumnLow.HeaderText = "Low"
        Me.ColumnLow.Name = "ColumnLow"
        Me.ColumnLow.Width = 130
        '
        'ColumnHigh
        '
        Me.ColumnHigh.HeaderText = "High"
        Me.ColumnHigh.Name = "ColumnHigh"
        Me.ColumnHigh.Width = 130
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(496, 222)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSave.TabIndex = 1
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(11, 222)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormQueryFilterAssistant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(583, 255)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormQueryFilterAssistant"
        Me.Text = "Query Filter Assistant"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnField As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnSign As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnOption As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnLow As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnHigh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
