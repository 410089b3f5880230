<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormOption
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

    'Hinweis: Die folgenden Prozeduren sind für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormOption))
        Me.ComboBoxSelectLanguage = New System.Windows.Forms.ComboBox()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.LabelLanguage = New System.Windows.Forms.Label()
        Me.LabelLog = New System.Windows.Forms.Label()
        Me.CheckBoxLog = New System.Windows.Forms.CheckBox()
        Me.GroupBoxHelpOptions = New System.Windows.Forms.GroupBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.lblHelpIcons = New System.Windows.Forms.Label()
        Me.chkBoxHelpIcons = New System.Windows.Forms.CheckBox()
        Me.RadioButtonOpenInBrowser = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOpenLocal = New System.Windows.Forms.RadioButton()
        Me.LabelConnectionString = New System.Windows.Forms.Label()
        Me.TextBoxConnectionsString = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxDATEFormat = New System.Windows.Forms.TextBox()
        Me.TextBoxSDATEFormat = New System.Windows.Forms.TextBox()
        Me.labelDisplay = New System.Windows.Forms.Label()
        Me.comboDisplay = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDSN = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBoxAutologin = New System.Windows.Forms.CheckBox()
        Me.CheckBoxNco = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCloseCommandLine = New System.Windows.Forms.CheckBox()
        Me.ComboBoxDebugLevel = New System.Windows.Forms.ComboBox()
        Me.lblLogLevel = New System.Windows.Forms.Label()
        Me.GroupBoxJob = New System.Windows.Forms.GroupBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.LabelDotNetCon = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.GroupBoxHelpOptions.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxJob.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxSelectLanguage
        '
        Me.ComboBoxSelectLanguage.FormattingEnabled = True
        Me.ComboBoxSelectLanguage.Items.AddRange(New Object() {"EN", "DE"})
        Me.ComboBoxSelectLanguage.Location = New System.Drawing.Point(68, 11)
        Me.ComboBoxSelectLanguage.Name = "ComboBoxSelectLanguage"
        Me.ComboBoxSelectLanguage.Size = New System.Drawing.Size(65, 21)
        Me.ComboBoxSelectLanguage.TabIndex = 0
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(428, 243)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(164, 22)
        Me.ButtonSave.TabIndex = 1
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'LabelLanguage
        '
        Me.LabelLanguage.AutoSize = True
        Me.LabelLanguage.Location = New System.Drawing.Point(7, 14)
        Me.LabelLanguage.Name = "LabelLanguage"
        Me.LabelLanguage.Size = New System.Drawing.Size(50, 13)
        Me.LabelLanguage.TabIndex = 2
        Me.LabelLanguage.Text = "Sprache:"
        '
        'LabelLog
        '
        Me.LabelLog.AutoSize = True
        Me.LabelLog.Location = New System.Drawing.Point(60, 51)
        Me.LabelLog.Name = "LabelLog"
        Me.LabelLog.Size = New System.Drawing.Size(25, 13)
        Me.LabelLog.TabIndex = 3
        Me.LabelLog.Text = "Log"
        '
        'CheckBoxLog
        '
        Me.CheckBoxLog.AutoSize = True
        Me.CheckBoxLog.Location = New System.Drawing.Point(41, 50)
        Me.CheckBoxLog.Name = "CheckBoxLog"
        Me.CheckBoxLog.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxLog.TabIndex = 4
        Me.CheckBoxLog.UseVisualStyleBackColor = True
        '
        'GroupBoxHelpOptions
        '
        Me.GroupBoxHelpOptions.Controls.Add(Me.PictureBox8)
        Me.GroupBoxHelpOptions.Controls.Add(Me.lblHelpIcons)
        Me.GroupBoxHelpOptions.Controls.Add(Me.chkBoxHelpIcons)
        Me.GroupBoxHelpOptions.Controls.Add(Me.RadioButtonOpenInBrowser)
        Me.GroupBoxHelpOptions.Controls.Add(Me.RadioButtonOpenLocal)
        Me.GroupBoxHelpOptions.Location = New System.Drawing.Point(4, 139)
        Me.GroupBoxHelpOptions.Name = "GroupBoxHelpOptions"
        Me.GroupBoxHelpOptions.Size = New System.Drawing.Size(334, 70)
        Me.GroupBoxHelpOptions.TabIndex = 5
        Me.GroupBoxHelpOptions.TabStop = False
        Me.GroupBoxHelpOptions.Text = "Hilfe-Optionen"
        '
        'PictureBox8
        '
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox8.Image = My.Resources.Resources.helpk
        Me.PictureBox8.Location = New System.Drawing.Point(6, 15)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 45
        Me.PictureBox8.TabStop = False
        '
        'lblHelpIcons
        '
        Me.lblHelpIcons.AutoSize = True
        Me.lblHelpIcons.Location = New System.Drawing.Point(57, 20)
        Me.lblHelpIcons.Name = "lblHelpIcons"
        Me.lblHelpIcons.Size = New System.Drawing.Size(59, 13)
        Me.lblHelpIcons.TabIndex = 45
        Me.lblHelpIcons.Text = "Show Help"
        '
        'chkBoxHelpIcons
        '
        Me.chkBoxHelpIcons.AutoSize = True
        Me.chkBoxHelpIcons.Location = New System.Drawing.Point(36, 19)
        Me.chkBoxHelpIcons.Name = "chkBoxHelpIcons"
        Me.chkBoxHelpIcons.Size = New System.Drawing.Size(15, 14)
        Me.chkBoxHelpIcons.TabIndex = 45
        Me.chkBoxHelpIcons.UseVisualStyleBackColor = True
        '
        'RadioButtonOpenInBrowser
        '
        Me.RadioButtonOpenInBrowser.AutoSize = True
        Me.RadioButtonOpenInBrowser.Location = New System.Drawing.Point(36, 45)
        Me.RadioButtonOpenInBrowser.Name = "RadioButtonOpenInBrowser"
        Me.RadioButtonOpenInBrowser.Size = New System.Drawing.Size(110, 17)
        Me.RadioButtonOpenInBrowser.TabIndex = 1
        Me.RadioButtonOpenInBrowser.TabStop = True
        Me.RadioButtonOpenInBrowser.Text = "Im Browser öffnen"
        Me.RadioButtonOpenInBrowser.UseVisualStyleBackColor = True
        '
        'RadioButtonOpenLocal
        '
        Me.RadioButtonOpenLocal.AutoSize = True
        Me.RadioButtonOpenLocal.Enabled = False
        Me.RadioButtonOpenLocal.Location = New System.Drawing.Point(229, 45)
        Me.RadioButtonOpenLocal.Name = "RadioButtonOpenLocal"
        Me.RadioButtonOpenLocal.Size = New System.Drawing.Size(80, 17)
        Me.RadioButtonOpenLocal.TabIndex = 0
        Me.RadioButtonOpenLocal.TabStop = True
        Me.RadioButtonOpenLocal.Text = "lokal öffnen"
        Me.RadioButtonOpenLocal.UseVisualStyleBackColor = True
        '
        'LabelConnectionString
        '
        Me.LabelConnectionString.AutoSize = True
        Me.LabelConnectionString.Location = New System.Drawing.Point(12, 116)
        Me.LabelConnectionString.Name = "LabelConnectionString"
        Me.LabelConnectionString.Size = New System.Drawing.Size(94, 13)
        Me.LabelConnectionString.TabIndex = 6
        Me.LabelConnectionString.Text = "Connection-String:"
        '
        'TextBoxConnectionsString
        '
        Me.TextBoxConnectionsString.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxConnectionsString.Location = New System.Drawing.Point(109, 113)
        Me.TextBoxConnectionsString.Name = "TextBoxConnectionsString"
        Me.TextBoxConnectionsString.Size = New System.Drawing.Size(464, 20)
        Me.TextBoxConnectionsString.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 217)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "#DATE-Format:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 241)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "#SDATE-Format:"
        '
        'TextBoxDATEFormat
        '
        Me.TextBoxDATEFormat.Location = New System.Drawing.Point(110, 214)
        Me.TextBoxDATEFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxDATEFormat.Name = "TextBoxDATEFormat"
        Me.TextBoxDATEFormat.Size = New System.Drawing.Size(101, 20)
        Me.TextBoxDATEFormat.TabIndex = 10
        '
        'TextBoxSDATEFormat
        '
        Me.TextBoxSDATEFormat.Location = New System.Drawing.Point(109, 238)
        Me.TextBoxSDATEFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxSDATEFormat.Name = "TextBoxSDATEFormat"
        Me.TextBoxSDATEFormat.Size = New System.Drawing.Size(101, 20)
        Me.TextBoxSDATEFormat.TabIndex = 11
        '
        'labelDisplay
        '
        Me.labelDisplay.AutoSize = True
        Me.labelDisplay.Location = New System.Drawing.Point(97, 25)
        Me.labelDisplay.Name = "labelDisplay"
        Me.labelDisplay.Size = New System.Drawing.Size(162, 13)
        Me.labelDisplay.TabIndex = 12
        Me.labelDisplay.Text = "Display in Command Line modus:"
        '
        'comboDisplay
        '
        Me.comboDisplay.FormattingEnabled = True
        Me.comboDisplay.Items.AddRange(New Object() {"TRUE", "FALSE", "-display"})
        Me.comboDisplay.Location = New System.Drawing.Point(265, 21)
        Me.comboDisplay.Name = "comboDisplay"
        Me.comboDisplay.Size = New System.Drawing.Size(65, 21)
        Me.comboDisplay.TabIndex = 13
        '
        'btnDSN
        '
        Me.btnDSN.Location = New System.Drawing.Point(428, 86)
        Me.btnDSN.Name = "btnDSN"
        Me.btnDSN.Size = New System.Drawing.Size(125, 22)
        Me.btnDSN.TabIndex = 14
        Me.btnDSN.Text = "Database ODBC"
        Me.btnDSN.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(60, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "AutoLogin"
        '
        'CheckBoxAutologin
        '
        Me.CheckBoxAutologin.AutoSize = True
        Me.CheckBoxAutologin.Location = New System.Drawing.Point(41, 91)
        Me.CheckBoxAutologin.Name = "CheckBoxAutologin"
        Me.CheckBoxAutologin.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxAutologin.TabIndex = 16
        Me.CheckBoxAutologin.UseVisualStyleBackColor = True
        '
        'CheckBoxNco
        '
        Me.CheckBoxNco.AutoSize = True
        Me.CheckBoxNco.Location = New System.Drawing.Point(41, 71)
        Me.CheckBoxNco.Name = "CheckBoxNco"
        Me.CheckBoxNco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBoxNco.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxNco.TabIndex = 17
        Me.CheckBoxNco.UseVisualStyleBackColor = True
        '
        'CheckBoxCloseCommandLine
        '
        Me.CheckBoxCloseCommandLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxCloseCommandLine.AutoSize = True
        Me.CheckBoxCloseCommandLine.Location = New System.Drawing.Point(137, 47)
        Me.CheckBoxCloseCommandLine.Name = "CheckBoxCloseCommandLine"
        Me.CheckBoxCloseCommandLine.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBoxCloseCommandLine.Size = New System.Drawing.Size(189, 17)
        Me.CheckBoxCloseCommandLine.TabIndex = 18
        Me.CheckBoxCloseCommandLine.Text = "Close Command Line automatically"
        Me.CheckBoxCloseCommandLine.UseVisualStyleBackColor = True
        '
        'ComboBoxDebugLevel
        '
        Me.ComboBoxDebugLevel.FormattingEnabled = True
        Me.ComboBoxDebugLevel.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.ComboBoxDebugLevel.Location = New System.Drawing.Point(160, 48)
        Me.ComboBoxDebugLevel.Name = "ComboBoxDebugLevel"
        Me.ComboBoxDebugLevel.Size = New System.Drawing.Size(29, 21)
        Me.ComboBoxDebugLevel.TabIndex = 19
        '
        'lblLogLevel
        '
        Me.lblLogLevel.AutoSize = True
        Me.lblLogLevel.Location = New System.Drawing.Point(106, 51)
        Me.lblLogLevel.Name = "lblLogLevel"
        Me.lblLogLevel.Size = New System.Drawing.Size(51, 13)
        Me.lblLogLevel.TabIndex = 20
        Me.lblLogLevel.Text = "LogLevel"
        '
        'GroupBoxJob
        '
        Me.GroupBoxJob.Controls.Add(Me.PictureBox7)
        Me.GroupBoxJob.Controls.Add(Me.CheckBoxCloseCommandLine)
        Me.GroupBoxJob.Controls.Add(Me.comboDisplay)
        Me.GroupBoxJob.Controls.Add(Me.labelDisplay)
        Me.GroupBoxJob.Location = New System.Drawing.Point(198, 5)
        Me.GroupBoxJob.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBoxJob.Name = "GroupBoxJob"
        Me.GroupBoxJob.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBoxJob.Size = New System.Drawing.Size(355, 77)
        Me.GroupBoxJob.TabIndex = 21
        Me.GroupBoxJob.TabStop = False
        Me.GroupBoxJob.Text = "Background Operation"
        '
        'PictureBox7
        '
        Me.PictureBox7.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox7.Image = My.Resources.Resources.helpk
        Me.PictureBox7.Location = New System.Drawing.Point(335, 9)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 45
        Me.PictureBox7.TabStop = False
        '
        'LabelDotNetCon
        '
        Me.LabelDotNetCon.AutoSize = True
        Me.LabelDotNetCon.Location = New System.Drawing.Point(62, 71)
        Me.LabelDotNetCon.Name = "LabelDotNetCon"
        Me.LabelDotNetCon.Size = New System.Drawing.Size(117, 13)
        Me.LabelDotNetCon.TabIndex = 22
        Me.LabelDotNetCon.Text = "SAP-DotNet-Connector"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox1.Image = My.Resources.Resources.helpk
        Me.PictureBox1.Location = New System.Drawing.Point(579, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 39
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox2.Image = My.Resources.Resources.helpk
        Me.PictureBox2.Location = New System.Drawing.Point(579, 112)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 40
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox3.Image = My.Resources.Resources.helpk
        Me.PictureBox3.Location = New System.Drawing.Point(10, 43)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 41
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox4.Image = My.Resources.Resources.helpk
        Me.PictureBox4.Location = New System.Drawing.Point(10, 67)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 42
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox5.Image = My.Resources.Resources.helpk
        Me.PictureBox5.Location = New System.Drawing.Point(10, 91)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 43
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox6.Image = My.Resources.Resources.helpk
        Me.PictureBox6.Location = New System.Drawing.Point(216, 214)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 44
        Me.PictureBox6.TabStop = False
        '
        'FormOption
        '
        Me.AcceptButton = Me.ButtonSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(602, 277)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelDotNetCon)
        Me.Controls.Add(Me.GroupBoxJob)
        Me.Controls.Add(Me.lblLogLevel)
        Me.Controls.Add(Me.ComboBoxDebugLevel)
        Me.Controls.Add(Me.CheckBoxNco)
        Me.Controls.Add(Me.CheckBoxAutologin)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnDSN)
        Me.Controls.Add(Me.TextBoxSDATEFormat)
        Me.Controls.Add(Me.TextBoxDATEFormat)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxConnectionsString)
        Me.Controls.Add(Me.LabelConnectionString)
        Me.Controls.Add(Me.GroupBoxHelpOptions)
        Me.Controls.Add(Me.CheckBoxLog)
        Me.Controls.Add(Me.LabelLog)
        Me.Controls.Add(Me.LabelLanguage)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ComboBoxSelectLanguage)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormOption"
        Me.Text = "Optionen"
        Me.GroupBoxHelpOptions.ResumeLayout(False)
        Me.GroupBoxHelpOptions.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxJob.ResumeLayout(False)
        Me.GroupBoxJob.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBoxSelectLanguage As ComboBox
    Friend WithEvents ButtonSave As Button
    Friend WithEvents LabelLanguage As Label
    Friend WithEvents LabelLog As Label
    Friend WithEvents CheckBoxLog As CheckBox
    Friend WithEvents GroupBoxHelpOptions As GroupBox
    Friend WithEvents RadioButtonOpenInBrowser As RadioButton
    Friend WithEvents RadioButtonOpenLocal As RadioButton
    Friend WithEvents LabelConnectionString As Label
    Friend WithEvents TextBoxConnectionsString As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxDATEFormat As TextBox
    Friend WithEvents TextBoxSDATEFormat As TextBox
    Friend WithEvents labelDisplay As Label
    Friend WithEvents comboDisplay As ComboBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents btnDSN As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents CheckBoxAutologin As CheckBox
    Friend WithEvents CheckBoxNco As CheckBox
    Friend WithEvents CheckBoxCloseCommandLine As CheckBox
    Friend WithEvents ComboBoxDebugLevel As ComboBox
    Friend WithEvents lblLogLevel As Label
    Friend WithEvents GroupBoxJob As GroupBox
    Friend WithEvents LabelDotNetCon As Label
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents lblHelpIcons As Label
    Friend WithEvents chkBoxHelpIcons As CheckBox
End Class
