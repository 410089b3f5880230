<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFilterAssistant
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFilterAssistant))
        Me.TextBoxAnzahl = New System.Windows.Forms.TextBox()
        Me.ButtonAktualisieren = New System.Windows.Forms.Button()
        Me.LabelAnzahl = New System.Windows.Forms.Label()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonNeueReihe = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxAnzahl
        '
        Me.TextBoxAnzahl.Location = New System.Drawing.Point(134, 12)
        Me.TextBoxAnzahl.Name = "TextBoxAnzahl"
        Me.TextBoxAnzahl.Size = New System.Drawing.Size(53, 20)
        Me.TextBoxAnzahl.TabIndex = 0
        Me.TextBoxAnzahl.Text = "1"
        '
        'ButtonAktualisieren
        '
        Me.ButtonAktualisieren.Location = New System.Drawing.Point(193, 10)
        Me.ButtonAktualisieren.Name = "ButtonAktualisieren"
        Me.ButtonAktualisieren.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAktualisieren.TabIndex = 1
        Me.ButtonAktualisieren.Text = "Aktualisieren"
        Me.ButtonAktualisieren.UseVisualStyleBackColor = True
        '
        'LabelAnzahl
        '
        Me.LabelAnzahl.AutoSize = True
        Me.LabelAnzahl.Location = New System.Drawing.Point(12, 15)
        Me.LabelAnzahl.Name = "LabelAnzahl"
        Me.LabelAnzahl.Size = New System.Drawing.Size(116, 13)
        Me.LabelAnzahl.TabIndex = 2
        Me.LabelAnzahl.Text = "Anzahl Überprüfungen:"
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(274, 10)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(75, 22)
        Me.ButtonSave.TabIndex = 3
        Me.ButtonSave.Text = "Speichern"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonNeueReihe
        '
        Me.ButtonNeueReihe.Location = New System.Drawing.Point(274, 28)
        Me.ButtonNeueReihe.Name = "ButtonNeueReihe"
        Me.ButtonNeueReihe.Size = New System.Drawing.Size(80, 20)
        Me.ButtonNeueReihe.TabIndex = 4
        Me.ButtonNeueReihe.Text = "Neue Reihe"
        Me.ButtonNeueReihe.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox1.Image = My.Resources.Resources.helpk
        Me.PictureBox1.Location = New System.Drawing.Point(360, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        '
        'FormFilterAssistant
        '
        Me.AcceptButton = Me.ButtonSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 43)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonNeueReihe)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.LabelAnzahl)
        Me.Controls.Add(Me.ButtonAktualisieren)
        Me.Controls.Add(Me.TextBoxAnzahl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormFilterAssistant"
        Me.Text = "Filterassistent"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxAnzahl As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAktualisieren As System.Windows.Forms.Button
    Friend WithEvents LabelAnzahl As System.Windows.Forms.Label
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonNeueReihe As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
