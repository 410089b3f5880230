<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormManualRegistration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormManualRegistration))
        Me.ButtonCheck = New System.Windows.Forms.Button()
        Me.TextBoxPersonalAuthenification = New System.Windows.Forms.TextBox()
        Me.TextBoxLicenceKey = New System.Windows.Forms.TextBox()
        Me.LabelPersonalAuthenification = New System.Windows.Forms.Label()
        Me.LabelLicenceKey = New System.Windows.Forms.Label()
        Me.TextBoxKundeName = New System.Windows.Forms.TextBox()
        Me.LabelKundeName = New System.Windows.Forms.Label()
        Me.LabelKunde = New System.Windows.Forms.Label()
        Me.TextBoxKunde = New System.Windows.Forms.TextBox()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ButtonCheck
        '
        Me.ButtonCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCheck.Location = New System.Drawing.Point(510, 320)
        Me.ButtonCheck.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonCheck.Name = "ButtonCheck"
        Me.ButtonCheck.Size = New System.Drawing.Size(112, 49)
        Me.ButtonCheck.TabIndex = 0
        Me.ButtonCheck.Text = "Überprüfen"
        Me.ButtonCheck.UseVisualStyleBackColor = True
        '
        'TextBoxPersonalAuthenification
        '
        Me.TextBoxPersonalAuthenification.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxPersonalAuthenification.Location = New System.Drawing.Point(18, 46)
        Me.TextBoxPersonalAuthenification.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxPersonalAuthenification.MaxLength = 32
        Me.TextBoxPersonalAuthenification.Name = "TextBoxPersonalAuthenification"
        Me.TextBoxPersonalAuthenification.ReadOnly = True
        Me.TextBoxPersonalAuthenification.Size = New System.Drawing.Size(602, 26)
        Me.TextBoxPersonalAuthenification.TabIndex = 1
        '
        'TextBoxLicenceKey
        '
        Me.TextBoxLicenceKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLicenceKey.Location = New System.Drawing.Point(18, 280)
        Me.TextBoxLicenceKey.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxLicenceKey.Name = "TextBoxLicenceKey"
        Me.TextBoxLicenceKey.Size = New System.Drawing.Size(602, 26)
        Me.TextBoxLicenceKey.TabIndex = 2
        '
        'LabelPersonalAuthenification
        '
        Me.LabelPersonalAuthenification.AutoSize = True
        Me.LabelPersonalAuthenification.Location = New System.Drawing.Point(18, 17)
        Me.LabelPersonalAuthenification.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelPersonalAuthenification.Name = "LabelPersonalAuthenification"
        Me.LabelPersonalAuthenification.Size = New System.Drawing.Size(302, 20)
        Me.LabelPersonalAuthenification.TabIndex = 3
        Me.LabelPersonalAuthenification.Text = "Ihr persönlicher Authentifikationschlüssel:"
        '
        'LabelLicenceKey
        '
        Me.LabelLicenceKey.AutoSize = True
        Me.LabelLicenceKey.Location = New System.Drawing.Point(22, 255)
        Me.LabelLicenceKey.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelLicenceKey.Name = "LabelLicenceKey"
        Me.LabelLicenceKey.Size = New System.Drawing.Size(124, 20)
        Me.LabelLicenceKey.TabIndex = 4
        Me.LabelLicenceKey.Text = "Lizenzschlüssel:"
        '
        'TextBoxKundeName
        '
        Me.TextBoxKundeName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxKundeName.Location = New System.Drawing.Point(18, 203)
        Me.TextBoxKundeName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxKundeName.Name = "TextBoxKundeName"
        Me.TextBoxKundeName.Size = New System.Drawing.Size(602, 26)
        Me.TextBoxKundeName.TabIndex = 5
        '
        'LabelKundeName
        '
        Me.LabelKundeName.AutoSize = True
        Me.LabelKundeName.Location = New System.Drawing.Point(18, 178)
        Me.LabelKundeName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelKundeName.Name = "LabelKundeName"
        Me.LabelKundeName.Size = New System.Drawing.Size(97, 20)
        Me.LabelKundeName.TabIndex = 6
        Me.LabelKundeName.Text = "KundeName"
        '
        'LabelKunde
        '
        Me.LabelKunde.AutoSize = True
        Me.LabelKunde.Location = New System.Drawing.Point(18, 100)
        Me.LabelKunde.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelKunde.Name = "LabelKunde"
        Me.LabelKunde.Size = New System.Drawing.Size(55, 20)
        Me.LabelKunde.TabIndex = 7
        Me.LabelKunde.Text = "Kunde"
        '
        'TextBoxKunde
        '
        Me.TextBoxKunde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxKunde.Location = New System.Drawing.Point(18, 125)
        Me.TextBoxKunde.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxKunde.Name = "TextBoxKunde"
        Me.TextBoxKunde.Size = New System.Drawing.Size(602, 26)
        Me.TextBoxKunde.TabIndex = 8
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.Location = New System.Drawing.Point(18, 320)
        Me.btnImport.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(112, 49)
        Me.btnImport.TabIndex = 9
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'FormManualRegistration
        '
        Me.AcceptButton = Me.ButtonCheck
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 380)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.TextBoxKunde)
        Me.Controls.Add(Me.LabelKunde)
        Me.Controls.Add(Me.LabelKundeName)
        Me.Controls.Add(Me.TextBoxKundeName)
        Me.Controls.Add(Me.LabelLicenceKey)
        Me.Controls.Add(Me.LabelPersonalAuthenification)
        Me.Controls.Add(Me.TextBoxLicenceKey)
        Me.Controls.Add(Me.TextBoxPersonalAuthenification)
        Me.Controls.Add(Me.ButtonCheck)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FormManualRegistration"
        Me.Text = "Manual Registration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonCheck As Button
    Friend WithEvents TextBoxPersonalAuthenification As TextBox
    Friend WithEvents TextBoxLicenceKey As TextBox
    Friend WithEvents LabelPersonalAuthenification As Label
    Friend WithEvents LabelLicenceKey As Label
    Friend WithEvents TextBoxKundeName As TextBox
    Friend WithEvents LabelKundeName As Label
    Friend WithEvents LabelKunde As Label
    Friend WithEvents TextBoxKunde As TextBox
    Friend WithEvents btnImport As Button
End Class
