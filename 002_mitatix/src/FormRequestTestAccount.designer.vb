<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormRequestTestAccount
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormRequestTestAccount))
        Me.LabelComputername = New System.Windows.Forms.Label()
        Me.txComputername = New System.Windows.Forms.TextBox()
        Me.txCOID = New System.Windows.Forms.TextBox()
        Me.LabelCOID = New System.Windows.Forms.Label()
        Me.LabelCompany = New System.Windows.Forms.Label()
        Me.txCompany = New System.Windows.Forms.TextBox()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.txName = New System.Windows.Forms.TextBox()
        Me.LabelEMail = New System.Windows.Forms.Label()
        Me.txEMail = New System.Windows.Forms.TextBox()
        Me.btnEMAIL = New System.Windows.Forms.Button()
        Me.LabelTelefon = New System.Windows.Forms.Label()
        Me.txTelefon = New System.Windows.Forms.TextBox()
        Me.chkContactUs = New System.Windows.Forms.CheckBox()
        Me.txStreet = New System.Windows.Forms.TextBox()
        Me.LabelStreet = New System.Windows.Forms.Label()
        Me.LabelOR = New System.Windows.Forms.Label()
        Me.ButtonSendRequest = New System.Windows.Forms.Button()
        Me.LabelPLZ = New System.Windows.Forms.Label()
        Me.txOrt = New System.Windows.Forms.TextBox()
        Me.txPLZ = New System.Windows.Forms.TextBox()
        Me.txLand = New System.Windows.Forms.TextBox()
        Me.LabelLand = New System.Windows.Forms.Label()
        Me.LblRequested = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelComputername
        '
        Me.LabelComputername.AutoSize = True
        Me.LabelComputername.Location = New System.Drawing.Point(18, 14)
        Me.LabelComputername.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelComputername.Name = "LabelComputername"
        Me.LabelComputername.Size = New System.Drawing.Size(74, 20)
        Me.LabelComputername.TabIndex = 0
        Me.LabelComputername.Text = "PC name"
        '
        'txComputername
        '
        Me.txComputername.Location = New System.Drawing.Point(165, 9)
        Me.txComputername.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txComputername.Name = "txComputername"
        Me.txComputername.ReadOnly = True
        Me.txComputername.Size = New System.Drawing.Size(512, 26)
        Me.txComputername.TabIndex = 1
        Me.txComputername.Text = "PC"
        '
        'txCOID
        '
        Me.txCOID.Location = New System.Drawing.Point(165, 49)
        Me.txCOID.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txCOID.Name = "txCOID"
        Me.txCOID.ReadOnly = True
        Me.txCOID.Size = New System.Drawing.Size(512, 26)
        Me.txCOID.TabIndex = 2
        Me.txCOID.Text = "1234567890"
        '
        'LabelCOID
        '
        Me.LabelCOID.AutoSize = True
        Me.LabelCOID.Location = New System.Drawing.Point(18, 54)
        Me.LabelCOID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCOID.Name = "LabelCOID"
        Me.LabelCOID.Size = New System.Drawing.Size(100, 20)
        Me.LabelCOID.TabIndex = 8
        Me.LabelCOID.Text = "Computer ID"
        '
        'LabelCompany
        '
        Me.LabelCompany.AutoSize = True
        Me.LabelCompany.Location = New System.Drawing.Point(18, 123)
        Me.LabelCompany.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCompany.Name = "LabelCompany"
        Me.LabelCompany.Size = New System.Drawing.Size(76, 20)
        Me.LabelCompany.TabIndex = 10
        Me.LabelCompany.Text = "Company"
        '
        'txCompany
        '
        Me.txCompany.Location = New System.Drawing.Point(165, 118)
        Me.txCompany.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txCompany.Name = "txCompany"
        Me.txCompany.Size = New System.Drawing.Size(512, 26)
        Me.txCompany.TabIndex = 3
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(18, 305)
        Me.LabelName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(95, 20)
        Me.LabelName.TabIndex = 12
        Me.LabelName.Text = "Your Name*"
        '
        'txName
        '
        Me.txName.Location = New System.Drawing.Point(165, 300)
        Me.txName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txName.Name = "txName"
        Me.txName.Size = New System.Drawing.Size(512, 26)
        Me.txName.TabIndex = 8
        Me.txName.Text = "?"
        '
        'LabelEMail
        '
        Me.LabelEMail.AutoSize = True
        Me.LabelEMail.Location = New System.Drawing.Point(18, 345)
        Me.LabelEMail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelEMail.Name = "LabelEMail"
        Me.LabelEMail.Size = New System.Drawing.Size(97, 20)
        Me.LabelEMail.TabIndex = 14
        Me.LabelEMail.Text = "Your E-Mail*"
        '
        'txEMail
        '
        Me.txEMail.Location = New System.Drawing.Point(165, 340)
        Me.txEMail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txEMail.Name = "txEMail"
        Me.txEMail.Size = New System.Drawing.Size(512, 26)
        Me.txEMail.TabIndex = 9
        Me.txEMail.Text = "?@?.?"
        '
        'btnEMAIL
        '
        Me.btnEMAIL.Location = New System.Drawing.Point(282, 483)
        Me.btnEMAIL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnEMAIL.Name = "btnEMAIL"
        Me.btnEMAIL.Size = New System.Drawing.Size(398, 35)
        Me.btnEMAIL.TabIndex = 12
        Me.btnEMAIL.Text = "Send EMail to request a (Test) License Key  "
        Me.btnEMAIL.UseVisualStyleBackColor = True
        '
        'LabelTelefon
        '
        Me.LabelTelefon.AutoSize = True
        Me.LabelTelefon.Location = New System.Drawing.Point(18, 385)
        Me.LabelTelefon.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelTelefon.Name = "LabelTelefon"
        Me.LabelTelefon.Size = New System.Drawing.Size(122, 20)
        Me.LabelTelefon.TabIndex = 17
        Me.LabelTelefon.Text = "Your Telephone"
        '
        'txTelefon
        '
        Me.txTelefon.Location = New System.Drawing.Point(165, 380)
        Me.txTelefon.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txTelefon.Name = "txTelefon"
        Me.txTelefon.Size = New System.Drawing.Size(512, 26)
        Me.txTelefon.TabIndex = 10
        Me.txTelefon.Text = "+00 0000 000 000 "
        '
        'chkContactUs
        '
        Me.chkContactUs.AutoSize = True
        Me.chkContactUs.Location = New System.Drawing.Point(282, 528)
        Me.chkContactUs.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkContactUs.Name = "chkContactUs"
        Me.chkContactUs.Size = New System.Drawing.Size(352, 24)
        Me.chkContactUs.TabIndex = 13
        Me.chkContactUs.Text = "Please contact me by Email and/ or Telphone"
        Me.chkContactUs.UseVisualStyleBackColor = True
        '
        'txStreet
        '
        Me.txStreet.Location = New System.Drawing.Point(165, 160)
        Me.txStreet.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txStreet.Name = "txStreet"
        Me.txStreet.Size = New System.Drawing.Size(512, 26)
        Me.txStreet.TabIndex = 4
        '
        'LabelStreet
        '
        Me.LabelStreet.AutoSize = True
        Me.LabelStreet.Location = New System.Drawing.Point(18, 165)
        Me.LabelStreet.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelStreet.Name = "LabelStreet"
        Me.LabelStreet.Size = New System.Drawing.Size(116, 20)
        Me.LabelStreet.TabIndex = 21
        Me.LabelStreet.Text = "Address Street"
        '
        'LabelOR
        '
        Me.LabelOR.AutoSize = True
        Me.LabelOR.Location = New System.Drawing.Point(160, 478)
        Me.LabelOR.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelOR.Name = "LabelOR"
        Me.LabelOR.Size = New System.Drawing.Size(23, 20)
        Me.LabelOR.TabIndex = 23
        Me.LabelOR.Text = "or"
        Me.LabelOR.Visible = False
        '
        'ButtonSendRequest
        '
        Me.ButtonSendRequest.Location = New System.Drawing.Point(165, 420)
        Me.ButtonSendRequest.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonSendRequest.Name = "ButtonSendRequest"
        Me.ButtonSendRequest.Size = New System.Drawing.Size(368, 35)
        Me.ButtonSendRequest.TabIndex = 11
        Me.ButtonSendRequest.Text = "Request a (Test) License Key online"
        Me.ButtonSendRequest.UseVisualStyleBackColor = True
        Me.ButtonSendRequest.Visible = False
        '
        'LabelPLZ
        '
        Me.LabelPLZ.AutoSize = True
        Me.LabelPLZ.Location = New System.Drawing.Point(18, 203)
        Me.LabelPLZ.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelPLZ.Name = "LabelPLZ"
        Me.LabelPLZ.Size = New System.Drawing.Size(121, 20)
        Me.LabelPLZ.TabIndex = 28
        Me.LabelPLZ.Text = "Post Code / City"
        '
        'txOrt
        '
        Me.txOrt.Location = New System.Drawing.Point(312, 198)
        Me.txOrt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txOrt.Name = "txOrt"
        Me.txOrt.Size = New System.Drawing.Size(366, 26)
        Me.txOrt.TabIndex = 6
        '
        'txPLZ
        '
        Me.txPLZ.Location = New System.Drawing.Point(165, 198)
        Me.txPLZ.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txPLZ.Name = "txPLZ"
        Me.txPLZ.Size = New System.Drawing.Size(136, 26)
        Me.txPLZ.TabIndex = 5
        '
        'txLand
        '
        Me.txLand.Location = New System.Drawing.Point(164, 238)
        Me.txLand.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txLand.Name = "txLand"
        Me.txLand.Size = New System.Drawing.Size(244, 26)
        Me.txLand.TabIndex = 7
        '
        'LabelLand
        '
        Me.LabelLand.AutoSize = True
        Me.LabelLand.Location = New System.Drawing.Point(16, 243)
        Me.LabelLand.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelLand.Name = "LabelLand"
        Me.LabelLand.Size = New System.Drawing.Size(64, 20)
        Me.LabelLand.TabIndex = 30
        Me.LabelLand.Text = "Country"
        '
        'LblRequested
        '
        Me.LblRequested.AutoSize = True
        Me.LblRequested.Location = New System.Drawing.Point(16, 514)
        Me.LblRequested.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblRequested.Name = "LblRequested"
        Me.LblRequested.Size = New System.Drawing.Size(104, 20)
        Me.LblRequested.TabIndex = 31
        Me.LblRequested.Text = "* = requested"
        '
        'FormRequestTestAccount
        '
        Me.AcceptButton = Me.ButtonSendRequest
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(716, 602)
        Me.Controls.Add(Me.LblRequested)
        Me.Controls.Add(Me.txLand)
        Me.Controls.Add(Me.LabelLand)
        Me.Controls.Add(Me.txPLZ)
        Me.Controls.Add(Me.LabelPLZ)
        Me.Controls.Add(Me.txOrt)
        Me.Controls.Add(Me.ButtonSendRequest)
        Me.Controls.Add(Me.LabelOR)
        Me.Controls.Add(Me.LabelStreet)
        Me.Controls.Add(Me.txStreet)
        Me.Controls.Add(Me.chkContactUs)
        Me.Controls.Add(Me.LabelTelefon)
        Me.Controls.Add(Me.txTelefon)
        Me.Controls.Add(Me.btnEMAIL)
        Me.Controls.Add(Me.LabelEMail)
        Me.Controls.Add(Me.txEMail)
        Me.Controls.Add(Me.LabelName)
        Me.Controls.Add(Me.txName)
        Me.Controls.Add(Me.LabelCompany)
        Me.Controls.Add(Me.txCompany)
        Me.Controls.Add(Me.LabelCOID)
        Me.Controls.Add(Me.txCOID)
        Me.Controls.Add(Me.txComputername)
        Me.Controls.Add(Me.LabelComputername)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FormRequestTestAccount"
        Me.Text = "Request mitatix License Key"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelComputername As Label
    Friend WithEvents txComputername As TextBox
    Friend WithEvents txCOID As TextBox
    Friend WithEvents LabelCOID As Label
    Friend WithEvents LabelCompany As Label
    Friend WithEvents txCompany As TextBox
    Friend WithEvents LabelName As Label
    Friend WithEvents txName As TextBox
    Friend WithEvents LabelEMail As Label
    Friend WithEvents txEMail As TextBox
    Friend WithEvents btnEMAIL As Button
    Friend WithEvents LabelTelefon As Label
    Friend WithEvents txTelefon As TextBox
    Friend WithEvents chkContactUs As CheckBox
    Friend WithEvents txStreet As TextBox
    Friend WithEvents LabelStreet As Label
    Friend WithEvents LabelOR As Label
    Friend WithEvents ButtonSendRequest As Button
    Friend WithEvents LabelPLZ As Label
    Friend WithEvents txOrt As TextBox
    Friend WithEvents txPLZ As TextBox
    Friend WithEvents txLand As TextBox
    Friend WithEvents LabelLand As Label
    Friend WithEvents LblRequested As Label
End Class
