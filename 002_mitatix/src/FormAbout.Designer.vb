<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAbout))
        Me.LinkLabelTELMEDOR = New System.Windows.Forms.LinkLabel()
        Me.ButtonSupport = New System.Windows.Forms.Button()
        Me.LabelSubTitle = New System.Windows.Forms.Label()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelContent = New System.Windows.Forms.Label()
        Me.ButtonWizard = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.LabelTrademark = New System.Windows.Forms.Label()
        Me.txtLicense = New System.Windows.Forms.TextBox()
        Me.txtValid = New System.Windows.Forms.TextBox()
        Me.LabelText = New System.Windows.Forms.Label()
        Me.LabelTestVersion = New System.Windows.Forms.Label()
        Me.btnDisclaimer = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Labelx64 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LinkLabelTELMEDOR
        '
        Me.LinkLabelTELMEDOR.AutoSize = True
        Me.LinkLabelTELMEDOR.Location = New System.Drawing.Point(19, 9)
        Me.LinkLabelTELMEDOR.Name = "LinkLabelTELMEDOR"
        Me.LinkLabelTELMEDOR.Size = New System.Drawing.Size(78, 13)
        Me.LinkLabelTELMEDOR.TabIndex = 0
        Me.LinkLabelTELMEDOR.TabStop = True
        Me.LinkLabelTELMEDOR.Text = "www.TELMEDOR.de"
        '
        'ButtonSupport
        '
        Me.ButtonSupport.Location = New System.Drawing.Point(12, 296)
        Me.ButtonSupport.Name = "ButtonSupport"
        Me.ButtonSupport.Size = New System.Drawing.Size(157, 23)
        Me.ButtonSupport.TabIndex = 1
        Me.ButtonSupport.Text = "Support"
        Me.ButtonSupport.UseVisualStyleBackColor = True
        '
        'LabelSubTitle
        '
        Me.LabelSubTitle.AutoSize = True
        Me.LabelSubTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSubTitle.ForeColor = System.Drawing.Color.Red
        Me.LabelSubTitle.Location = New System.Drawing.Point(11, 31)
        Me.LabelSubTitle.Name = "LabelSubTitle"
        Me.LabelSubTitle.Size = New System.Drawing.Size(352, 16)
        Me.LabelSubTitle.TabIndex = 2
        Me.LabelSubTitle.Text = "Easy and automatic SAP data download into ODBC tables"
        '
        'LabelTitle
        '
        Me.LabelTitle.AutoSize = True
        Me.LabelTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.ForeColor = System.Drawing.Color.Blue
        Me.LabelTitle.Location = New System.Drawing.Point(8, 47)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(66, 31)
        Me.LabelTitle.TabIndex = 3
        Me.LabelTitle.Text = "mitatix"
        '
        'LabelVersion
        '
        Me.LabelVersion.AutoSize = True
        Me.LabelVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelVersion.ForeColor = System.Drawing.Color.Blue
        Me.LabelVersion.Location = New System.Drawing.Point(12, 82)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(42, 13)
        Me.LabelVersion.TabIndex = 4
        Me.LabelVersion.Text = "Version"
        '
        'LabelContent
        '
        Me.LabelContent.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelContent.Location = New System.Drawing.Point(11, 151)
        Me.LabelContent.Name = "LabelContent"
        Me.LabelContent.Size = New System.Drawing.Size(364, 80)
        Me.LabelContent.TabIndex = 5
        Me.LabelContent.Text = "Extract SAP tables & query into ODBC tables. SAP GUI required.  See disclaimer!"
        '
        'ButtonWizard
        '
        Me.ButtonWizard.Location = New System.Drawing.Point(306, 265)
        Me.ButtonWizard.Name = "ButtonWizard"
        Me.ButtonWizard.Size = New System.Drawing.Size(75, 23)
        Me.ButtonWizard.TabIndex = 6
        Me.ButtonWizard.Text = "Wizard"
        Me.ButtonWizard.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(306, 294)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 7
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'LabelTrademark
        '
        Me.LabelTrademark.Location = New System.Drawing.Point(12, 246)
        Me.LabelTrademark.Name = "LabelTrademark"
        Me.LabelTrademark.Size = New System.Drawing.Size(280, 47)
        Me.LabelTrademark.TabIndex = 8
        Me.LabelTrademark.Text = "SAP and R/3 are trademarks of registered trademarks of SAP AG in Germany and in s" & _
    "everal other countries all over the world."
        '
        'txtLicense
        '
        Me.txtLicense.Location = New System.Drawing.Point(103, 101)
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.ReadOnly = True
        Me.txtLicense.Size = New System.Drawing.Size(272, 20)
        Me.txtLicense.TabIndex = 9
        '
        'txtValid
        '
        Me.txtValid.Location = New System.Drawing.Point(103, 127)
        Me.txtValid.Name = "txtValid"
        Me.txtValid.ReadOnly = True
        Me.txtValid.Size = New System.Drawing.Size(113, 20)
        Me.txtValid.TabIndex = 10
        '
        'LabelText
        '
        Me.LabelText.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelText.Location = New System.Drawing.Point(12, 102)
        Me.LabelText.Name = "LabelText"
        Me.LabelText.Size = New System.Drawing.Size(85, 49)
        Me.LabelText.TabIndex = 11
        Me.LabelText.Text = "License" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Valid to:"
        '
        'LabelTestVersion
        '
        Me.LabelTestVersion.AutoSize = True
        Me.LabelTestVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTestVersion.ForeColor = System.Drawing.Color.Blue
        Me.LabelTestVersion.Location = New System.Drawing.Point(187, 47)
        Me.LabelTestVersion.Name = "LabelTestVersion"
        Me.LabelTestVersion.Size = New System.Drawing.Size(169, 31)
        Me.LabelTestVersion.TabIndex = 12
        Me.LabelTestVersion.Text = "Test-Version"
        Me.LabelTestVersion.Visible = False
        '
        'btnDisclaimer
        '
        Me.btnDisclaimer.Location = New System.Drawing.Point(306, 208)
        Me.btnDisclaimer.Name = "btnDisclaimer"
        Me.btnDisclaimer.Size = New System.Drawing.Size(75, 23)
        Me.btnDisclaimer.TabIndex = 13
        Me.btnDisclaimer.Text = "Disclaimer"
        Me.btnDisclaimer.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox1.Image = My.Resources.Resources.helpk
        Me.PictureBox1.Location = New System.Drawing.Point(361, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        '
        'Labelx64
        '
        Me.Labelx64.AutoSize = True
        Me.Labelx64.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Labelx64.ForeColor = System.Drawing.Color.Blue
        Me.Labelx64.Location = New System.Drawing.Point(80, 47)
        Me.Labelx64.Name = "Labelx64"
        Me.Labelx64.Size = New System.Drawing.Size(57, 31)
        Me.Labelx64.TabIndex = 29
        Me.Labelx64.Text = "x64"
        Me.Labelx64.Visible = False
        '
        'FormAbout
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 335)
        Me.Controls.Add(Me.Labelx64)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnDisclaimer)
        Me.Controls.Add(Me.LabelTestVersion)
        Me.Controls.Add(Me.LabelText)
        Me.Controls.Add(Me.txtValid)
        Me.Controls.Add(Me.txtLicense)
        Me.Controls.Add(Me.LabelTrademark)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonWizard)
        Me.Controls.Add(Me.LabelContent)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.LabelSubTitle)
        Me.Controls.Add(Me.ButtonSupport)
        Me.Controls.Add(Me.LinkLabelTELMEDOR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormAbout"
        Me.Text = "About"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LinkLabelTELMEDOR As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonSupport As System.Windows.Forms.Button
    Friend WithEvents LabelSubTitle As System.Windows.Forms.Label
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelContent As System.Windows.Forms.Label
    Friend WithEvents ButtonWizard As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents LabelTrademark As System.Windows.Forms.Label
    Friend WithEvents txtLicense As System.Windows.Forms.TextBox
    Friend WithEvents txtValid As System.Windows.Forms.TextBox
    Friend WithEvents LabelText As System.Windows.Forms.Label
    Friend WithEvents LabelTestVersion As System.Windows.Forms.Label
    Friend WithEvents btnDisclaimer As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Labelx64 As System.Windows.Forms.Label

End Class
