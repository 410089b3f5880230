<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGetStructure
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGetStructure))
        Me.TextBoxGetStructure = New System.Windows.Forms.TextBox()
        Me.ButtonGetStructure = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.LabelLinkName = New System.Windows.Forms.Label()
        Me.TextBoxLinkName = New System.Windows.Forms.TextBox()
        Me.LabelDestinationTable = New System.Windows.Forms.Label()
        Me.TextBoxDestinationTable = New System.Windows.Forms.TextBox()
        Me.chkBoxLenCheck = New System.Windows.Forms.CheckBox()
        Me.ButtonCreateLink = New System.Windows.Forms.Button()
        Me.ButtonQuit = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxGetStructure
        '
        Me.TextBoxGetStructure.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBoxGetStructure.Location = New System.Drawing.Point(12, 12)
        Me.TextBoxGetStructure.Name = "TextBoxGetStructure"
        Me.TextBoxGetStructure.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxGetStructure.TabIndex = 0
        '
        'ButtonGetStructure
        '
        Me.ButtonGetStructure.Location = New System.Drawing.Point(220, 10)
        Me.ButtonGetStructure.Name = "ButtonGetStructure"
        Me.ButtonGetStructure.Size = New System.Drawing.Size(150, 23)
        Me.ButtonGetStructure.TabIndex = 1
        Me.ButtonGetStructure.Text = "Get Structure"
        Me.ButtonGetStructure.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 40)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(576, 300)
        Me.DataGridView1.TabIndex = 2
        '
        'LabelLinkName
        '
        Me.LabelLinkName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelLinkName.AutoSize = True
        Me.LabelLinkName.Location = New System.Drawing.Point(12, 352)
        Me.LabelLinkName.Name = "LabelLinkName"
        Me.LabelLinkName.Size = New System.Drawing.Size(56, 13)
        Me.LabelLinkName.TabIndex = 3
        Me.LabelLinkName.Text = "Link Name"
        '
        'TextBoxLinkName
        '
        Me.TextBoxLinkName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLinkName.Location = New System.Drawing.Point(130, 349)
        Me.TextBoxLinkName.Name = "TextBoxLinkName"
        Me.TextBoxLinkName.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxLinkName.TabIndex = 4
        '
        'LabelDestinationTable
        '
        Me.LabelDestinationTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelDestinationTable.AutoSize = True
        Me.LabelDestinationTable.Location = New System.Drawing.Point(12, 378)
        Me.LabelDestinationTable.Name = "LabelDestinationTable"
        Me.LabelDestinationTable.Size = New System.Drawing.Size(90, 13)
        Me.LabelDestinationTable.TabIndex = 5
        Me.LabelDestinationTable.Text = "Destination Table"
        '
        'TextBoxDestinationTable
        '
        Me.TextBoxDestinationTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDestinationTable.Location = New System.Drawing.Point(130, 375)
        Me.TextBoxDestinationTable.Name = "TextBoxDestinationTable"
        Me.TextBoxDestinationTable.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxDestinationTable.TabIndex = 6
        '
        'chkBoxLenCheck
        '
        Me.chkBoxLenCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkBoxLenCheck.AutoSize = True
        Me.chkBoxLenCheck.Checked = True
        Me.chkBoxLenCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBoxLenCheck.Location = New System.Drawing.Point(350, 351)
        Me.chkBoxLenCheck.Name = "chkBoxLenCheck"
        Me.chkBoxLenCheck.Size = New System.Drawing.Size(90, 17)
        Me.chkBoxLenCheck.TabIndex = 7
        Me.chkBoxLenCheck.Text = "Length Check"
        Me.chkBoxLenCheck.UseVisualStyleBackColor = True
        '
        'ButtonCreateLink
        '
        Me.ButtonCreateLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonCreateLink.Location = New System.Drawing.Point(350, 373)
        Me.ButtonCreateLink.Name = "ButtonCreateLink"
        Me.ButtonCreateLink.Size = New System.Drawing.Size(120, 23)
        Me.ButtonCreateLink.TabIndex = 8
        Me.ButtonCreateLink.Text = "Create Link"
        Me.ButtonCreateLink.UseVisualStyleBackColor = True
        '
        'ButtonQuit
        '
        Me.ButtonQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonQuit.Location = New System.Drawing.Point(513, 373)
        Me.ButtonQuit.Name = "ButtonQuit"
        Me.ButtonQuit.Size = New System.Drawing.Size(75, 23)
        Me.ButtonQuit.TabIndex = 9
        Me.ButtonQuit.Text = "Quit"
        Me.ButtonQuit.UseVisualStyleBackColor = True
        '
        'FormGetStructure
        '
        Me.AcceptButton = Me.ButtonGetStructure
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonQuit
        Me.ClientSize = New System.Drawing.Size(600, 408)
        Me.Controls.Add(Me.ButtonQuit)
        Me.Controls.Add(Me.ButtonCreateLink)
        Me.Controls.Add(Me.chkBoxLenCheck)
        Me.Controls.Add(Me.TextBoxDestinationTable)
        Me.Controls.Add(Me.LabelDestinationTable)
        Me.Controls.Add(Me.TextBoxLinkName)
        Me.Controls.Add(Me.LabelLinkName)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ButtonGetStructure)
        Me.Controls.Add(Me.TextBoxGetStructure)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(500, 300)
        Me.Name = "FormGetStructure"
        Me.Text = "Transfer Structure"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxGetStructure As System.Windows.Forms.TextBox
    Friend WithEvents ButtonGetStructure As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents LabelLinkName As System.Windows.Forms.Label
    Friend WithEvents TextBoxLinkName As System.Windows.Forms.TextBox
    Friend WithEvents LabelDestinationTable As System.Windows.Forms.Label
    Friend WithEvents TextBoxDestinationTable As System.Windows.Forms.TextBox
    Friend WithEvents chkBoxLenCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCreateLink As System.Windows.Forms.Button
    Friend WithEvents ButtonQuit As System.Windows.Forms.Button
End Class
