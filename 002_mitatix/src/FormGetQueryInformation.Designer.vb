<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormGetQueryInformation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGetQueryInformation))
        Me.LabelQueryName = New System.Windows.Forms.Label()
        Me.TextBoxQueryName = New System.Windows.Forms.TextBox()
        Me.lblVariant = New System.Windows.Forms.Label()
        Me.TextBoxVariant = New System.Windows.Forms.TextBox()
        Me.lblFields = New System.Windows.Forms.Label()
        Me.DataGridViewFields = New System.Windows.Forms.DataGridView()
        Me.ColumnTransfer = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ColumnField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnDestination = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LabelSelectionFields = New System.Windows.Forms.Label()
        Me.DataGridViewSelectionFields = New System.Windows.Forms.DataGridView()
        Me.ColumnSelectionField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSelectionText = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSelectionLength = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonNext = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        CType(Me.DataGridViewFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewSelectionFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelQueryName
        '
        Me.LabelQueryName.AutoSize = True
        Me.LabelQueryName.Location = New System.Drawing.Point(8, 12)
        Me.LabelQueryName.Name = "LabelQueryName"
        Me.LabelQueryName.Size = New System.Drawing.Size(38, 13)
        Me.LabelQueryName.TabIndex = 0
        Me.LabelQueryName.Text = "Name:"
        '
        'TextBoxQueryName
        '
        Me.TextBoxQueryName.Location = New System.Drawing.Point(71, 9)
        Me.TextBoxQueryName.Name = "TextBoxQueryName"
        Me.TextBoxQueryName.Size = New System.Drawing.Size(180, 20)
        Me.TextBoxQueryName.TabIndex = 1
        '
        'lblVariant
        '
        Me.lblVariant.AutoSize = True
        Me.lblVariant.Location = New System.Drawing.Point(270, 12)
        Me.lblVariant.Name = "lblVariant"
        Me.lblVariant.Size = New System.Drawing.Size(43, 13)
        Me.lblVariant.TabIndex = 2
        Me.lblVariant.Text = "Variant"
        '
        'TextBoxVariant
        '
        Me.TextBoxVariant.Location = New System.Drawing.Point(330, 9)
        Me.TextBoxVariant.Name = "TextBoxVariant"
        Me.TextBoxVariant.ReadOnly = True
        Me.TextBoxVariant.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxVariant.TabIndex = 3
        '
        'lblFields
        '
        Me.lblFields.AutoSize = True
        Me.lblFields.Location = New System.Drawing.Point(8, 40)
        Me.lblFields.Name = "lblFields"
        Me.lblFields.Size = New System.Drawing.Size(34, 13)
        Me.lblFields.TabIndex = 4
        Me.lblFields.Text = "Fields"
        '
        'DataGridViewFields
        '
        Me.DataGridViewFields.AllowUserToAddRows = False
        Me.DataGridViewFields.AllowUserToDeleteRows = False
        Me.DataGridViewFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewFields.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnTransfer, Me.ColumnField, Me.ColumnLength, Me.ColumnDestination})
        Me.DataGridViewFields.Location = New System.Drawing.Point(11, 56)
        Me.DataGridViewFields.Name = "DataGridViewFields"
        Me.DataGridViewFields.RowHeadersVisible = False
        Me.DataGridViewFields.Size = New System.Drawing.Size(449, 220)
        Me.DataGridViewFields.TabIndex = 5
        '
        'ColumnTransfer
        '
        Me.ColumnTransfer.HeaderText = "Transfer"
        Me.ColumnTransfer.Name = "ColumnTransfer"
        Me.ColumnTransfer.Width = 60
        '
        'ColumnField
        '
        Me.ColumnField.HeaderText = "Field"
        Me.ColumnField.Name = "ColumnField"
        Me.ColumnField.ReadOnly = True
        Me.ColumnField.Width = 140
        '
        'ColumnLength
        '
        Me.ColumnLength.HeaderText = "Length"
        Me.ColumnLength.Name = "ColumnLength"
        Me.ColumnLength.ReadOnly = True
        Me.ColumnLength.Width = 60
        '
        'ColumnDestination
        '
        Me.ColumnDestination.HeaderText = "Destination field"
        Me.ColumnDestination.Name = "ColumnDestination"
        Me.ColumnDestination.Width = 165
        '
        'LabelSelectionFields
        '
        Me.LabelSelectionFields.AutoSize = True
        Me.LabelSelectionFields.Location = New System.Drawing.Point(8, 284)
        Me.LabelSelectionFields.Name = "LabelSelectionFields"
        Me.LabelSelectionFields.Size = New System.Drawing.Size(79, 13)
        Me.LabelSelectionFields.TabIndex = 6
        Me.LabelSelectionFields.Text = "Selection fields"
        '
        'DataGridViewSelectionFields
        '
        Me.DataGridViewSelectionFields.AllowUserToAddRows = False
        Me.DataGridViewSelectionFields.AllowUserToDeleteRows = False
        Me.DataGridViewSelectionFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewSelectionFields.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSelectionField, Me.ColumnSelectionText, Me.ColumnSelectionLength})
        Me.DataGridViewSelectionFields.Location = New System.Drawing.Point(11, 300)
        Me.DataGridViewSelectionFields.Name = "DataGridViewSelectionFields"
        Me.DataGridViewSelectionFields.ReadOnly = True
        Me.DataGridViewSelectionFields.RowHeadersVisible = False
        Me.DataGridViewSelectionFields.Size = New System.Drawing.Size(449, 110)
        Me.DataGridViewSelectionFields.TabIndex = 7
        '
        'ColumnSelectionField
        '
        Me.ColumnSelectionField.HeaderText = "Field"
        Me.ColumnSelectionField.Name = "ColumnSelectionField"
        Me.ColumnSelectionField.Width = 140
        '
        'ColumnSelectionText
        '
        Me.ColumnSelectionText.HeaderText = "Text"
        Me.ColumnSelectionText.Name = "ColumnSelectionText"
        Me.ColumnSelectionText.Width = 225
        '
        'ColumnSelectionLength
        '
        Me.ColumnSelectionLength.HeaderText = "Length"
        Me.ColumnSelectionLength.Name = "ColumnSelectionLength"
        Me.ColumnSelectionLength.Width = 60
        '
        'ButtonNext
        '
        Me.ButtonNext.Location = New System.Drawing.Point(385, 420)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(75, 23)
        Me.ButtonNext.TabIndex = 8
        Me.ButtonNext.Text = "Save"
        Me.ButtonNext.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(11, 420)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 9
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormGetQueryInformation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(472, 452)
        Me.Controls.Add(Me.LabelQueryName)
        Me.Controls.Add(Me.TextBoxQueryName)
        Me.Controls.Add(Me.lblVariant)
        Me.Controls.Add(Me.TextBoxVariant)
        Me.Controls.Add(Me.lblFields)
        Me.Controls.Add(Me.DataGridViewFields)
        Me.Controls.Add(Me.LabelSelectionFields)
        Me.Controls.Add(Me.DataGridViewSelectionFields)
        Me.Controls.Add(Me.ButtonNext)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormGetQueryInformation"
        Me.Text = "Query Information"
        CType(Me.DataGridViewFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewSelectionFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelQueryName As System.Windows.Forms.Label
    Friend WithEvents TextBoxQueryName As System.Windows.Forms.TextBox
    Friend WithEvents lblVariant As System.Windows.Forms.Label
    Friend WithEvents TextBoxVariant As System.Windows.Forms.TextBox
    Friend WithEvents lblFields As System.Windows.Forms.Label
    Friend WithEvents DataGridViewFields As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnTransfer As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColumnField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnDestination As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LabelSelectionFields As System.Windows.Forms.Label
    Friend WithEvents DataGridViewSelectionFields As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnSelectionField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSelectionText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSelectionLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonNext As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
