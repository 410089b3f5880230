<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCreate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormCreate))
        Me.RichTextBoxSQLString = New System.Windows.Forms.RichTextBox()
        Me.LabelODBC = New System.Windows.Forms.Label()
        Me.ButtonRunSQL = New System.Windows.Forms.Button()
        Me.ButtonQuit = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RichTextBoxSQLString
        '
        Me.RichTextBoxSQLString.Location = New System.Drawing.Point(12, 12)
        Me.RichTextBoxSQLString.Name = "RichTextBoxSQLString"
        Me.RichTextBoxSQLString.Size = New System.Drawing.Size(635, 139)
        Me.RichTextBoxSQLString.TabIndex = 0
        Me.RichTextBoxSQLString.Text = ""
        '
        'LabelODBC
        '
        Me.LabelODBC.AutoSize = True
        Me.LabelODBC.Location = New System.Drawing.Point(12, 154)
        Me.LabelODBC.Name = "LabelODBC"
        Me.LabelODBC.Size = New System.Drawing.Size(40, 13)
        Me.LabelODBC.TabIndex = 1
        Me.LabelODBC.Text = "ODBC:"
        '
        'ButtonRunSQL
        '
        Me.ButtonRunSQL.Location = New System.Drawing.Point(12, 170)
        Me.ButtonRunSQL.Name = "ButtonRunSQL"
        Me.ButtonRunSQL.Size = New System.Drawing.Size(145, 23)
        Me.ButtonRunSQL.TabIndex = 2
        Me.ButtonRunSQL.Text = "Run SQL"
        Me.ButtonRunSQL.UseVisualStyleBackColor = True
        '
        'ButtonQuit
        '
        Me.ButtonQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonQuit.Location = New System.Drawing.Point(572, 170)
        Me.ButtonQuit.Name = "ButtonQuit"
        Me.ButtonQuit.Size = New System.Drawing.Size(75, 23)
        Me.ButtonQuit.TabIndex = 3
        Me.ButtonQuit.Text = "Quit"
        Me.ButtonQuit.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox1.Image = My.Resources.Resources.helpk
        Me.PictureBox1.Location = New System.Drawing.Point(164, 171)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 29
        Me.PictureBox1.TabStop = False
        '
        'FormCreate
        '
        Me.AcceptButton = Me.ButtonRunSQL
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonQuit
        Me.ClientSize = New System.Drawing.Size(659, 205)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonQuit)
        Me.Controls.Add(Me.ButtonRunSQL)
        Me.Controls.Add(Me.LabelODBC)
        Me.Controls.Add(Me.RichTextBoxSQLString)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "FormCreate"
        Me.Text = "Create SQL-Table"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RichTextBoxSQLString As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelODBC As System.Windows.Forms.Label
    Friend WithEvents ButtonRunSQL As System.Windows.Forms.Button
    Friend WithEvents ButtonQuit As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
