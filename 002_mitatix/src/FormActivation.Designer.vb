<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormActivation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormActivation))
        Me.ButtonAktivieren = New System.Windows.Forms.Button()
        Me.TextBoxKunde = New System.Windows.Forms.TextBox()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.LabelKunde = New System.Windows.Forms.Label()
        Me.LabelPassword = New System.Windows.Forms.Label()
        Me.LabelAktivierungstext = New System.Windows.Forms.Label()
        Me.PictureBoxArrow = New System.Windows.Forms.PictureBox()
        Me.LabelKeyInformation = New System.Windows.Forms.Label()
        Me.ButtonManuellAktivieren = New System.Windows.Forms.Button()
        Me.ButtonLizenzlöschen = New System.Windows.Forms.Button()
        Me.ButtonRequestTestAccount = New System.Windows.Forms.Button()
        Me.btnOrder = New System.Windows.Forms.Button()
        Me.btn_Import = New System.Windows.Forms.Button()
        CType(Me.PictureBoxArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonAktivieren
        '
        Me.ButtonAktivieren.Location = New System.Drawing.Point(121, 124)
        Me.ButtonAktivieren.Name = "ButtonAktivieren"
        Me.ButtonAktivieren.Size = New System.Drawing.Size(123, 23)
        Me.ButtonAktivieren.TabIndex = 0
        Me.ButtonAktivieren.Text = "Aktivieren"
        Me.ButtonAktivieren.UseVisualStyleBackColor = True
        Me.ButtonAktivieren.Visible = False
        '
        'TextBoxKunde
        '
        Me.TextBoxKunde.Location = New System.Drawing.Point(121, 72)
        Me.TextBoxKunde.Name = "TextBoxKunde"
        Me.TextBoxKunde.Size = New System.Drawing.Size(103, 20)
        Me.TextBoxKunde.TabIndex = 1
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(121, 98)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPassword.Size = New System.Drawing.Size(103, 20)
        Me.TextBoxPassword.TabIndex = 3
        '
        'LabelKunde
        '
        Me.LabelKunde.AutoSize = True
        Me.LabelKunde.Location = New System.Drawing.Point(60, 75)
        Me.LabelKunde.Name = "LabelKunde"
        Me.LabelKunde.Size = New System.Drawing.Size(41, 13)
        Me.LabelKunde.TabIndex = 5
        Me.LabelKunde.Text = "Kunde:"
        '
        'LabelPassword
        '
        Me.LabelPassword.AutoSize = True
        Me.LabelPassword.Location = New System.Drawing.Point(59, 101)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(56, 13)
        Me.LabelPassword.TabIndex = 6
        Me.LabelPassword.Text = "Password:"
        '
        'LabelAktivierungstext
        '
        Me.LabelAktivierungstext.AutoSize = True
        Me.LabelAktivierungstext.Location = New System.Drawing.Point(16, 24)
        Me.LabelAktivierungstext.Name = "LabelAktivierungstext"
        Me.LabelAktivierungstext.Size = New System.Drawing.Size(39, 13)
        Me.LabelAktivierungstext.TabIndex = 8
        Me.LabelAktivierungstext.Text = "Label1"
        '
        'PictureBoxArrow
        '
        Me.PictureBoxArrow.Image = My.Resources.Resources.br_down
        Me.PictureBoxArrow.InitialImage = Nothing
        Me.PictureBoxArrow.Location = New System.Drawing.Point(204, 16)
        Me.PictureBoxArrow.Name = "PictureBoxArrow"
        Me.PictureBoxArrow.Size = New System.Drawing.Size(24, 24)
        Me.PictureBoxArrow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxArrow.TabIndex = 9
        Me.PictureBoxArrow.TabStop = False
        '
        'LabelKeyInformation
        '
        Me.LabelKeyInformation.Location = New System.Drawing.Point(16, 37)
        Me.LabelKeyInformation.Name = "LabelKeyInformation"
        Me.LabelKeyInformation.Size = New System.Drawing.Size(250, 100)
        Me.LabelKeyInformation.TabIndex = 10
        '
        'ButtonManuellAktivieren
        '
        Me.ButtonManuellAktivieren.Location = New System.Drawing.Point(12, 124)
        Me.ButtonManuellAktivieren.Name = "ButtonManuellAktivieren"
        Me.ButtonManuellAktivieren.Size = New System.Drawing.Size(232, 23)
        Me.ButtonManuellAktivieren.TabIndex = 11
        Me.ButtonManuellAktivieren.Text = "Aktivieren"
        Me.ButtonManuellAktivieren.UseVisualStyleBackColor = True
        '
        'ButtonLizenzlöschen
        '
        Me.ButtonLizenzlöschen.Location = New System.Drawing.Point(12, 153)
        Me.ButtonLizenzlöschen.Name = "ButtonLizenzlöschen"
        Me.ButtonLizenzlöschen.Size = New System.Drawing.Size(103, 23)
        Me.ButtonLizenzlöschen.TabIndex = 12
        Me.ButtonLizenzlöschen.Text = "Lizenz löschen"
        Me.ButtonLizenzlöschen.UseVisualStyleBackColor = True
        '
        'ButtonRequestTestAccount
        '
        Me.ButtonRequestTestAccount.Location = New System.Drawing.Point(121, 153)
        Me.ButtonRequestTestAccount.Name = "ButtonRequestTestAccount"
        Me.ButtonRequestTestAccount.Size = New System.Drawing.Size(123, 23)
        Me.ButtonRequestTestAccount.TabIndex = 13
        Me.ButtonRequestTestAccount.Text = "Testaccount anfordern"
        Me.ButtonRequestTestAccount.UseVisualStyleBackColor = True
        '
        'btnOrder
        '
        Me.btnOrder.Location = New System.Drawing.Point(12, 233)
        Me.btnOrder.Name = "btnOrder"
        Me.btnOrder.Size = New System.Drawing.Size(232, 23)
        Me.btnOrder.TabIndex = 14
        Me.btnOrder.Text = "Order MITATIX"
        Me.btnOrder.UseVisualStyleBackColor = True
        '
        'btn_Import
        '
        Me.btn_Import.Location = New System.Drawing.Point(12, 188)
        Me.btn_Import.Name = "btn_Import"
        Me.btn_Import.Size = New System.Drawing.Size(232, 23)
        Me.btn_Import.TabIndex = 15
        Me.btn_Import.Text = "Import"
        Me.btn_Import.UseVisualStyleBackColor = True
        '
        'FormActivation
        '
        Me.AcceptButton = Me.ButtonAktivieren
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(249, 265)
        Me.Controls.Add(Me.btn_Import)
        Me.Controls.Add(Me.btnOrder)
        Me.Controls.Add(Me.ButtonRequestTestAccount)
        Me.Controls.Add(Me.ButtonLizenzlöschen)
        Me.Controls.Add(Me.ButtonManuellAktivieren)
        Me.Controls.Add(Me.PictureBoxArrow)
        Me.Controls.Add(Me.LabelAktivierungstext)
        Me.Controls.Add(Me.LabelPassword)
        Me.Controls.Add(Me.LabelKunde)
        Me.Controls.Add(Me.TextBoxPassword)
        Me.Controls.Add(Me.TextBoxKunde)
        Me.Controls.Add(Me.ButtonAktivieren)
        Me.Controls.Add(Me.LabelKeyInformation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormActivation"
        Me.Text = "Aktivierung"
        CType(Me.PictureBoxArrow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonAktivieren As System.Windows.Forms.Button
    Friend WithEvents TextBoxKunde As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelKunde As System.Windows.Forms.Label
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents LabelAktivierungstext As System.Windows.Forms.Label
    Friend WithEvents PictureBoxArrow As System.Windows.Forms.PictureBox
    Friend WithEvents LabelKeyInformation As System.Windows.Forms.Label
    Friend WithEvents ButtonManuellAktivieren As System.Windows.Forms.Button
    Friend WithEvents ButtonLizenzlöschen As System.Windows.Forms.Button
    Friend WithEvents ButtonRequestTestAccount As System.Windows.Forms.Button
    Friend WithEvents btnOrder As System.Windows.Forms.Button
    Friend WithEvents btn_Import As System.Windows.Forms.Button
End Class
