<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormGetQuery
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGetQuery))
        Me.ComboBoxQueryName = New System.Windows.Forms.ComboBox()
        Me.ButtonNext = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxUserGroup = New System.Windows.Forms.ComboBox()
        Me.lblVariant = New System.Windows.Forms.Label()
        Me.ComboBoxVariant = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.comboWORKSPACE = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxQueryName
        '
        Me.ComboBoxQueryName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBoxQueryName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxQueryName.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxQueryName.FormattingEnabled = True
        Me.ComboBoxQueryName.Location = New System.Drawing.Point(71, 52)
        Me.ComboBoxQueryName.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBoxQueryName.Name = "ComboBoxQueryName"
        Me.ComboBoxQueryName.Size = New System.Drawing.Size(333, 21)
        Me.ComboBoxQueryName.TabIndex = 2
        '
        'ButtonNext
        '
        Me.ButtonNext.Enabled = False
        Me.ButtonNext.Location = New System.Drawing.Point(345, 106)
        Me.ButtonNext.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(59, 23)
        Me.ButtonNext.TabIndex = 6
        Me.ButtonNext.Text = "OK"
        Me.ButtonNext.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 56)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Query:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 32)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Usergroup:"
        '
        'ComboBoxUserGroup
        '
        Me.ComboBoxUserGroup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxUserGroup.FormattingEnabled = True
        Me.ComboBoxUserGroup.Location = New System.Drawing.Point(71, 28)
        Me.ComboBoxUserGroup.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBoxUserGroup.Name = "ComboBoxUserGroup"
        Me.ComboBoxUserGroup.Size = New System.Drawing.Size(333, 21)
        Me.ComboBoxUserGroup.TabIndex = 1
        '
        'lblVariant
        '
        Me.lblVariant.AutoSize = True
        Me.lblVariant.Location = New System.Drawing.Point(24, 81)
        Me.lblVariant.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblVariant.Name = "lblVariant"
        Me.lblVariant.Size = New System.Drawing.Size(43, 13)
        Me.lblVariant.TabIndex = 6
        Me.lblVariant.Text = "Variant:"
        '
        'ComboBoxVariant
        '
        Me.ComboBoxVariant.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ComboBoxVariant.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxVariant.Enabled = False
        Me.ComboBoxVariant.FormattingEnabled = True
        Me.ComboBoxVariant.Location = New System.Drawing.Point(71, 77)
        Me.ComboBoxVariant.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBoxVariant.Name = "ComboBoxVariant"
        Me.ComboBoxVariant.Size = New System.Drawing.Size(333, 21)
        Me.ComboBoxVariant.TabIndex = 4
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(8, 106)
        Me.ButtonCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(71, 23)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Workspace:"
        '
        'comboWORKSPACE
        '
        Me.comboWORKSPACE.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.comboWORKSPACE.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.comboWORKSPACE.FormattingEnabled = True
        Me.comboWORKSPACE.Items.AddRange(New Object() {" ", "G"})
        Me.comboWORKSPACE.Location = New System.Drawing.Point(71, 3)
        Me.comboWORKSPACE.Margin = New System.Windows.Forms.Padding(2)
        Me.comboWORKSPACE.Name = "comboWORKSPACE"
        Me.comboWORKSPACE.Size = New System.Drawing.Size(36, 21)
        Me.comboWORKSPACE.TabIndex = 8
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox1.Image = My.Resources.Resources.helpk
        Me.PictureBox1.Location = New System.Drawing.Point(384, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        '
        'FormGetQuery
        '
        Me.AcceptButton = Me.ButtonNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(418, 135)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.comboWORKSPACE)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.lblVariant)
        Me.Controls.Add(Me.ComboBoxVariant)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBoxUserGroup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonNext)
        Me.Controls.Add(Me.ComboBoxQueryName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "FormGetQuery"
        Me.Text = "Get Query Structure"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBoxQueryName As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonNext As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxUserGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblVariant As System.Windows.Forms.Label
    Friend WithEvents ComboBoxVariant As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As Label
    Friend WithEvents comboWORKSPACE As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
