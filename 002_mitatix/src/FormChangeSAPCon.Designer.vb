<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormChangeSAPCon
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChangeSAPCon))
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonChangeConnection = New System.Windows.Forms.Button()
        Me.ButtonSavePassword = New System.Windows.Forms.Button()
        Me.LabelMainText = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(12, 128)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonChangeConnection
        '
        Me.ButtonChangeConnection.Location = New System.Drawing.Point(186, 99)
        Me.ButtonChangeConnection.Name = "ButtonChangeConnection"
        Me.ButtonChangeConnection.Size = New System.Drawing.Size(119, 23)
        Me.ButtonChangeConnection.TabIndex = 1
        Me.ButtonChangeConnection.Text = "Change Connection"
        Me.ButtonChangeConnection.UseVisualStyleBackColor = True
        '
        'ButtonSavePassword
        '
        Me.ButtonSavePassword.Location = New System.Drawing.Point(186, 128)
        Me.ButtonSavePassword.Name = "ButtonSavePassword"
        Me.ButtonSavePassword.Size = New System.Drawing.Size(119, 23)
        Me.ButtonSavePassword.TabIndex = 2
        Me.ButtonSavePassword.Text = "Save Password"
        Me.ButtonSavePassword.UseVisualStyleBackColor = True
        '
        'LabelMainText
        '
        Me.LabelMainText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelMainText.AutoSize = True
        Me.LabelMainText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMainText.Location = New System.Drawing.Point(12, 9)
        Me.LabelMainText.MaximumSize = New System.Drawing.Size(270, 0)
        Me.LabelMainText.Name = "LabelMainText"
        Me.LabelMainText.Size = New System.Drawing.Size(246, 88)
        Me.LabelMainText.TabIndex = 3
        Me.LabelMainText.Text = "SAP is already connected. Would you like to change the connection or save the pas" & _
            "sword for Auto Login?"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox1.Image = My.Resources.Resources.helpk
        Me.PictureBox1.Location = New System.Drawing.Point(285, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'FormChangeSAPCon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(317, 163)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelMainText)
        Me.Controls.Add(Me.ButtonSavePassword)
        Me.Controls.Add(Me.ButtonChangeConnection)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormChangeSAPCon"
        Me.Text = "Change SAP Connection"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonCancel As Button
    Friend WithEvents ButtonChangeConnection As Button
    Friend WithEvents ButtonSavePassword As Button
    Friend WithEvents LabelMainText As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
