<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSavePassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSavePassword))
        Me.LabelPasswortBestätigen = New System.Windows.Forms.Label()
        Me.TextBoxPasswort = New System.Windows.Forms.TextBox()
        Me.CheckBoxPasswortAnzeigen = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPcVerschlüsselung = New System.Windows.Forms.CheckBox()
        Me.ButtonSpeichern = New System.Windows.Forms.Button()
        Me.ButtonAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelPasswortBestätigen
        '
        Me.LabelPasswortBestätigen.Location = New System.Drawing.Point(12, 15)
        Me.LabelPasswortBestätigen.Name = "LabelPasswortBestätigen"
        Me.LabelPasswortBestätigen.Size = New System.Drawing.Size(120, 13)
        Me.LabelPasswortBestätigen.Text = "Enter Password:"
        '
        'TextBoxPasswort
        '
        Me.TextBoxPasswort.Location = New System.Drawing.Point(135, 12)
        Me.TextBoxPasswort.Name = "TextBoxPasswort"
        Me.TextBoxPasswort.Size = New System.Drawing.Size(170, 20)
        Me.TextBoxPasswort.TabIndex = 0
        Me.TextBoxPasswort.UseSystemPasswordChar = True
        '
        'CheckBoxPasswortAnzeigen
        '
        Me.CheckBoxPasswortAnzeigen.AutoSize = True
        Me.CheckBoxPasswortAnzeigen.Location = New System.Drawing.Point(135, 40)
        Me.CheckBoxPasswortAnzeigen.Name = "CheckBoxPasswortAnzeigen"
        Me.CheckBoxPasswortAnzeigen.TabIndex = 1
        Me.CheckBoxPasswortAnzeigen.Text = "Show Password"
        Me.CheckBoxPasswortAnzeigen.UseVisualStyleBackColor = True
        '
        'CheckBoxPcVerschlüsselung
        '
        Me.CheckBoxPcVerschlüsselung.AutoSize = True
        Me.CheckBoxPcVerschlüsselung.Location = New System.Drawing.Point(135, 63)
        Me.CheckBoxPcVerschlüsselung.Name = "CheckBoxPcVerschlüsselung"
        Me.CheckBoxPcVerschlüsselung.TabIndex = 2
        Me.CheckBoxPcVerschlüsselung.Text = "PC specific encryption"
        Me.CheckBoxPcVerschlüsselung.UseVisualStyleBackColor = True
        '
        'ButtonSpeichern
        '
        Me.ButtonSpeichern.Location = New System.Drawing.Point(135, 95)
        Me.ButtonSpeichern.Name = "ButtonSpeichern"
        Me.ButtonSpeichern.Size = New System.Drawing.Size(80, 23)
        Me.ButtonSpeichern.TabIndex = 3
        Me.ButtonSpeichern.Text = "Save"
        Me.ButtonSpeichern.UseVisualStyleBackColor = True
        '
        'ButtonAbbrechen
        '
        Me.ButtonAbbrechen.Location = New System.Drawing.Point(225, 95)
        Me.ButtonAbbrechen.Name = "ButtonAbbrechen"
        Me.ButtonAbbrechen.Size = New System.Drawing.Size(80, 23)
        Me.ButtonAbbrechen.TabIndex = 4
        Me.ButtonAbbrechen.Text = "Quit"
        Me.ButtonAbbrechen.UseVisualStyleBackColor = True
        '
        'FormSavePassword
        '
        Me.AcceptButton = Me.ButtonSpeichern
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonAbbrechen
        Me.ClientSize = New System.Drawing.Size(317, 130)
        Me.Controls.Add(Me.LabelPasswortBestätigen)
        Me.Controls.Add(Me.TextBoxPasswort)
        Me.Controls.Add(Me.CheckBoxPasswortAnzeigen)
        Me.Controls.Add(Me.CheckBoxPcVerschlüsselung)
        Me.Controls.Add(Me.ButtonSpeichern)
        Me.Controls.Add(Me.ButtonAbbrechen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSavePassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Save Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelPasswortBestätigen As System.Windows.Forms.Label
    Friend WithEvents TextBoxPasswort As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxPasswortAnzeigen As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPcVerschlüsselung As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSpeichern As System.Windows.Forms.Button
    Friend WithEvents ButtonAbbrechen As System.Windows.Forms.Button
End Class
