<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddSchedule
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAddSchedule))
        Me.TabPageTriggers = New System.Windows.Forms.TabPage()
        Me.ButtonDeleteTrigger = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonEditTrigger = New System.Windows.Forms.Button()
        Me.ButtonAddTrigger = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeaderTriggers = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPageGeneral = New System.Windows.Forms.TabPage()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxLinks = New System.Windows.Forms.ComboBox()
        Me.TextBoxDescription = New System.Windows.Forms.TextBox()
        Me.TextBoxAuthor = New System.Windows.Forms.TextBox()
        Me.TextBoxTaskname = New System.Windows.Forms.TextBox()
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.LabelAuthor = New System.Windows.Forms.Label()
        Me.LabelTaskName = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.TabPageTriggers.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPageTriggers
        '
        Me.TabPageTriggers.Controls.Add(Me.ButtonDeleteTrigger)
        Me.TabPageTriggers.Controls.Add(Me.Label5)
        Me.TabPageTriggers.Controls.Add(Me.ButtonEditTrigger)
        Me.TabPageTriggers.Controls.Add(Me.ButtonAddTrigger)
        Me.TabPageTriggers.Controls.Add(Me.ListView1)
        Me.TabPageTriggers.Controls.Add(Me.Label4)
        Me.TabPageTriggers.Location = New System.Drawing.Point(4, 22)
        Me.TabPageTriggers.Name = "TabPageTriggers"
        Me.TabPageTriggers.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTriggers.Size = New System.Drawing.Size(274, 235)
        Me.TabPageTriggers.TabIndex = 1
        Me.TabPageTriggers.Text = "Triggers"
        Me.TabPageTriggers.UseVisualStyleBackColor = True
        '
        'ButtonDeleteTrigger
        '
        Me.ButtonDeleteTrigger.Location = New System.Drawing.Point(133, 204)
        Me.ButtonDeleteTrigger.Name = "ButtonDeleteTrigger"
        Me.ButtonDeleteTrigger.Size = New System.Drawing.Size(121, 23)
        Me.ButtonDeleteTrigger.TabIndex = 8
        Me.ButtonDeleteTrigger.Text = "delete trigger"
        Me.ButtonDeleteTrigger.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(134, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Trigger type:"
        '
        'ButtonEditTrigger
        '
        Me.ButtonEditTrigger.Location = New System.Drawing.Point(133, 176)
        Me.ButtonEditTrigger.Name = "ButtonEditTrigger"
        Me.ButtonEditTrigger.Size = New System.Drawing.Size(121, 23)
        Me.ButtonEditTrigger.TabIndex = 5
        Me.ButtonEditTrigger.Text = "edit trigger"
        Me.ButtonEditTrigger.UseVisualStyleBackColor = True
        '
        'ButtonAddTrigger
        '
        Me.ButtonAddTrigger.Location = New System.Drawing.Point(133, 147)
        Me.ButtonAddTrigger.Name = "ButtonAddTrigger"
        Me.ButtonAddTrigger.Size = New System.Drawing.Size(121, 23)
        Me.ButtonAddTrigger.TabIndex = 4
        Me.ButtonAddTrigger.Text = "Add new trigger"
        Me.ButtonAddTrigger.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderTriggers})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(6, 24)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(121, 204)
        Me.ListView1.TabIndex = 1
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderTriggers
        '
        Me.ColumnHeaderTriggers.Text = "Trigger"
        Me.ColumnHeaderTriggers.Width = 116
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Triggerlist:"
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.Controls.Add(Me.ComboBox1)
        Me.TabPageGeneral.Controls.Add(Me.ComboBoxLinks)
        Me.TabPageGeneral.Controls.Add(Me.TextBoxDescription)
        Me.TabPageGeneral.Controls.Add(Me.TextBoxAuthor)
        Me.TabPageGeneral.Controls.Add(Me.TextBoxTaskname)
        Me.TabPageGeneral.Controls.Add(Me.LabelDescription)
        Me.TabPageGeneral.Controls.Add(Me.LabelAuthor)
        Me.TabPageGeneral.Controls.Add(Me.LabelTaskName)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGeneral.Size = New System.Drawing.Size(274, 235)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "General"
        Me.TabPageGeneral.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Table Link:", "Query:", "Job Chain:"})
        Me.ComboBox1.Location = New System.Drawing.Point(5, 5)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(69, 21)
        Me.ComboBox1.TabIndex = 3
        '
        'ComboBoxLinks
        '
        Me.ComboBoxLinks.FormattingEnabled = True
        Me.ComboBoxLinks.Location = New System.Drawing.Point(77, 6)
        Me.ComboBoxLinks.Name = "ComboBoxLinks"
        Me.ComboBoxLinks.Size = New System.Drawing.Size(189, 21)
        Me.ComboBoxLinks.TabIndex = 7
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.Location = New System.Drawing.Point(77, 85)
        Me.TextBoxDescription.Multiline = True
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.Size = New System.Drawing.Size(189, 143)
        Me.TextBoxDescription.TabIndex = 5
        '
        'TextBoxAuthor
        '
        Me.TextBoxAuthor.Location = New System.Drawing.Point(77, 59)
        Me.TextBoxAuthor.Name = "TextBoxAuthor"
        Me.TextBoxAuthor.ReadOnly = True
        Me.TextBoxAuthor.Size = New System.Drawing.Size(189, 20)
        Me.TextBoxAuthor.TabIndex = 4
        '
        'TextBoxTaskname
        '
        Me.TextBoxTaskname.Location = New System.Drawing.Point(77, 33)
        Me.TextBoxTaskname.Name = "TextBoxTaskname"
        Me.TextBoxTaskname.ReadOnly = True
        Me.TextBoxTaskname.Size = New System.Drawing.Size(189, 20)
        Me.TextBoxTaskname.TabIndex = 3
        '
        'LabelDescription
        '
        Me.LabelDescription.AutoSize = True
        Me.LabelDescription.Location = New System.Drawing.Point(8, 88)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(63, 13)
        Me.LabelDescription.TabIndex = 2
        Me.LabelDescription.Text = "Description:"
        '
        'LabelAuthor
        '
        Me.LabelAuthor.AutoSize = True
        Me.LabelAuthor.Location = New System.Drawing.Point(30, 62)
        Me.LabelAuthor.Name = "LabelAuthor"
        Me.LabelAuthor.Size = New System.Drawing.Size(41, 13)
        Me.LabelAuthor.TabIndex = 1
        Me.LabelAuthor.Text = "Author:"
        '
        'LabelTaskName
        '
        Me.LabelTaskName.AutoSize = True
        Me.LabelTaskName.Location = New System.Drawing.Point(6, 36)
        Me.LabelTaskName.Name = "LabelTaskName"
        Me.LabelTaskName.Size = New System.Drawing.Size(65, 13)
        Me.LabelTaskName.TabIndex = 0
        Me.LabelTaskName.Text = "Task Name:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageGeneral)
        Me.TabControl1.Controls.Add(Me.TabPageTriggers)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(282, 261)
        Me.TabControl1.TabIndex = 0
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(12, 267)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(203, 267)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSave.TabIndex = 2
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'FormAddSchedule
        '
        Me.AcceptButton = Me.ButtonSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(284, 301)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormAddSchedule"
        Me.Text = "Add Schedule"
        Me.TabPageTriggers.ResumeLayout(False)
        Me.TabPageTriggers.PerformLayout()
        Me.TabPageGeneral.ResumeLayout(False)
        Me.TabPageGeneral.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPageTriggers As System.Windows.Forms.TabPage
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents ComboBoxLinks As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAuthor As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTaskname As System.Windows.Forms.TextBox
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents LabelAuthor As System.Windows.Forms.Label
    Friend WithEvents LabelTaskName As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ButtonAddTrigger As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderTriggers As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonEditTrigger As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteTrigger As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
End Class
