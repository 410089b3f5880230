<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNoActivation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormNoActivation))
        Me.ButtonActivate = New System.Windows.Forms.Button()
        Me.TextBoxKunde = New System.Windows.Forms.TextBox()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.LabelKunde = New System.Windows.Forms.Label()
        Me.LabelPassword = New System.Windows.Forms.Label()
        Me.ButtonTestaccountAnfordern = New System.Windows.Forms.Button()
        Me.ButtonLizenzschlüsselEingeben = New System.Windows.Forms.Button()
        Me.ComboBoxSelectLanguage = New System.Windows.Forms.ComboBox()
        Me.LabelSprache = New System.Windows.Forms.Label()
        Me.ButtonTesten = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ButtonActivate
        '
        Me.ButtonActivate.Location = New System.Drawing.Point(12, 64)
        Me.ButtonActivate.Name = "ButtonActivate"
        Me.ButtonActivate.Size = New System.Drawing.Size(159, 29)
        Me.ButtonActivate.TabIndex = 3
        Me.ButtonActivate.Text = "Aktivieren"
        Me.ButtonActivate.UseVisualStyleBackColor = True
        Me.ButtonActivate.Visible = False
        '
        'TextBoxKunde
        '
        Me.TextBoxKunde.Location = New System.Drawing.Point(71, 12)
        Me.TextBoxKunde.Name = "TextBoxKunde"
        Me.TextBoxKunde.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxKunde.TabIndex = 1
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(71, 38)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxPassword.TabIndex = 2
        Me.TextBoxPassword.Visible = False
        '
        'LabelKunde
        '
        Me.LabelKunde.AutoSize = True
        Me.LabelKunde.Location = New System.Drawing.Point(5, 15)
        Me.LabelKunde.Name = "LabelKunde"
        Me.LabelKunde.Size = New System.Drawing.Size(41, 13)
        Me.LabelKunde.TabIndex = 3
        Me.LabelKunde.Text = "Kunde:"
        '
        'LabelPassword
        '
        Me.LabelPassword.AutoSize = True
        Me.LabelPassword.Location = New System.Drawing.Point(5, 38)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(53, 13)
        Me.LabelPassword.TabIndex = 4
        Me.LabelPassword.Text = "Passwort:"
        Me.LabelPassword.Visible = False
        '
        'ButtonTestaccountAnfordern
        '
        Me.ButtonTestaccountAnfordern.Location = New System.Drawing.Point(12, 99)
        Me.ButtonTestaccountAnfordern.Name = "ButtonTestaccountAnfordern"
        Me.ButtonTestaccountAnfordern.Size = New System.Drawing.Size(159, 29)
        Me.ButtonTestaccountAnfordern.TabIndex = 4
        Me.ButtonTestaccountAnfordern.Text = "Testaccount anfordern"
        Me.ButtonTestaccountAnfordern.UseVisualStyleBackColor = True
        '
        'ButtonLizenzschlüsselEingeben
        '
        Me.ButtonLizenzschlüsselEingeben.Location = New System.Drawing.Point(12, 134)
        Me.ButtonLizenzschlüsselEingeben.Name = "ButtonLizenzschlüsselEingeben"
        Me.ButtonLizenzschlüsselEingeben.Size = New System.Drawing.Size(159, 29)
        Me.ButtonLizenzschlüsselEingeben.TabIndex = 5
        Me.ButtonLizenzschlüsselEingeben.Text = "Lizenzschlüssel eingeben"
        Me.ButtonLizenzschlüsselEingeben.UseVisualStyleBackColor = True
        '
        'ComboBoxSelectLanguage
        '
        Me.ComboBoxSelectLanguage.FormattingEnabled = True
        Me.ComboBoxSelectLanguage.Items.AddRange(New Object() {"EN", "DE"})
        Me.ComboBoxSelectLanguage.Location = New System.Drawing.Point(123, 204)
        Me.ComboBoxSelectLanguage.Name = "ComboBoxSelectLanguage"
        Me.ComboBoxSelectLanguage.Size = New System.Drawing.Size(48, 21)
        Me.ComboBoxSelectLanguage.TabIndex = 7
        '
        'LabelSprache
        '
        Me.LabelSprache.AutoSize = True
        Me.LabelSprache.Location = New System.Drawing.Point(6, 207)
        Me.LabelSprache.Name = "LabelSprache"
        Me.LabelSprache.Size = New System.Drawing.Size(50, 13)
        Me.LabelSprache.TabIndex = 9
        Me.LabelSprache.Text = "Sprache:"
        '
        'ButtonTesten
        '
        Me.ButtonTesten.Location = New System.Drawing.Point(12, 169)
        Me.ButtonTesten.Name = "ButtonTesten"
        Me.ButtonTesten.Size = New System.Drawing.Size(159, 29)
        Me.ButtonTesten.TabIndex = 6
        Me.ButtonTesten.Text = "Testen"
        Me.ButtonTesten.UseVisualStyleBackColor = True
        '
        'FormNoActivation
        '
        Me.AcceptButton = Me.ButtonActivate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(190, 246)
        Me.Controls.Add(Me.ButtonTesten)
        Me.Controls.Add(Me.LabelSprache)
        Me.Controls.Add(Me.ComboBoxSelectLanguage)
        Me.Controls.Add(Me.ButtonLizenzschlüsselEingeben)
        Me.Controls.Add(Me.ButtonTestaccountAnfordern)
        Me.Controls.Add(Me.LabelPassword)
        Me.Controls.Add(Me.LabelKunde)
        Me.Controls.Add(Me.TextBoxPassword)
        Me.Controls.Add(Me.TextBoxKunde)
        Me.Controls.Add(Me.ButtonActivate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormNoActivation"
        Me.Text = "Aktivieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonActivate As System.Windows.Forms.Button
    Friend WithEvents TextBoxKunde As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelKunde As System.Windows.Forms.Label
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents ButtonTestaccountAnfordern As System.Windows.Forms.Button
    Friend WithEvents ButtonLizenzschlüsselEingeben As System.Windows.Forms.Button
    Friend WithEvents ComboBoxSelectLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents LabelSprache As System.Windows.Forms.Label
    Friend WithEvents ButtonTesten As System.Windows.Forms.Button
End Class
