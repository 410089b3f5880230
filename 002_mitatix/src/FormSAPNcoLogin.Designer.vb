<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSAPNcoLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSAPNcoLogin))
        Me.LabelBenutzerdaten = New System.Windows.Forms.Label()
        Me.LabelSystem = New System.Windows.Forms.Label()
        Me.ComboBoxSystem = New System.Windows.Forms.ComboBox()
        Me.LabelMandant = New System.Windows.Forms.Label()
        Me.TextBoxMandant = New System.Windows.Forms.TextBox()
        Me.LabelBenutzer = New System.Windows.Forms.Label()
        Me.TextBoxBenutzer = New System.Windows.Forms.TextBox()
        Me.LabelKennwort = New System.Windows.Forms.Label()
        Me.TextBoxKennwort = New System.Windows.Forms.TextBox()
        Me.LabelSprache = New System.Windows.Forms.Label()
        Me.TextBoxSprache = New System.Windows.Forms.TextBox()
        Me.LabelHost = New System.Windows.Forms.Label()
        Me.TextBoxHost = New System.Windows.Forms.TextBox()
        Me.LabelSysnum = New System.Windows.Forms.Label()
        Me.TextBoxSysnum = New System.Windows.Forms.TextBox()
        Me.LabelSAPRouter = New System.Windows.Forms.Label()
        Me.TextBoxSAPRouter = New System.Windows.Forms.TextBox()
        Me.CheckBoxSave = New System.Windows.Forms.CheckBox()
        Me.ButtonLogin = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LabelBenutzerdaten
        '
        Me.LabelBenutzerdaten.AutoSize = True
        Me.LabelBenutzerdaten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBenutzerdaten.Location = New System.Drawing.Point(12, 12)
        Me.LabelBenutzerdaten.Name = "LabelBenutzerdaten"
        Me.LabelBenutzerdaten.Text = "Login Data"
        '
        'LabelSystem
        '
        Me.LabelSystem.Location = New System.Drawing.Point(12, 43)
        Me.LabelSystem.Name = "LabelSystem"
        Me.LabelSystem.Size = New System.Drawing.Size(105, 13)
        Me.LabelSystem.Text = "Saved connections"
        '
        'ComboBoxSystem
        '
        Me.ComboBoxSystem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSystem.Location = New System.Drawing.Point(120, 40)
        Me.ComboBoxSystem.Name = "ComboBoxSystem"
        Me.ComboBoxSystem.Size = New System.Drawing.Size(200, 21)
        Me.ComboBoxSystem.TabIndex = 0
        '
        'LabelMandant
        '
        Me.LabelMandant.Location = New System.Drawing.Point(12, 73)
        Me.LabelMandant.Name = "LabelMandant"
        Me.LabelMandant.Size = New System.Drawing.Size(105, 13)
        Me.LabelMandant.Text = "Client"
        '
        'TextBoxMandant
        '
        Me.TextBoxMandant.Location = New System.Drawing.Point(120, 70)
        Me.TextBoxMandant.Name = "TextBoxMandant"
        Me.TextBoxMandant.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxMandant.TabIndex = 1
        '
        'LabelBenutzer
        '
        Me.LabelBenutzer.Location = New System.Drawing.Point(12, 101)
        Me.LabelBenutzer.Name = "LabelBenutzer"
        Me.LabelBenutzer.Size = New System.Drawing.Size(105, 13)
        Me.LabelBenutzer.Text = "User"
        '
        'TextBoxBenutzer
        '
        Me.TextBoxBenutzer.Location = New System.Drawing.Point(120, 98)
        Me.TextBoxBenutzer.Name = "TextBoxBenutzer"
        Me.TextBoxBenutzer.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxBenutzer.TabIndex = 2
        '
        'LabelKennwort
        '
        Me.LabelKennwort.Location = New System.Drawing.Point(12, 129)
        Me.LabelKennwort.Name = "LabelKennwort"
        Me.LabelKennwort.Size = New System.Drawing.Size(105, 13)
        Me.LabelKennwort.Text = "Password"
        '
        'TextBoxKennwort
        '
        Me.TextBoxKennwort.Location = New System.Drawing.Point(120, 126)
        Me.TextBoxKennwort.Name = "TextBoxKennwort"
        Me.TextBoxKennwort.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxKennwort.TabIndex = 3
        Me.TextBoxKennwort.UseSystemPasswordChar = True
        '
        'LabelSprache
        '
        Me.LabelSprache.Location = New System.Drawing.Point(12, 157)
        Me.LabelSprache.Name = "LabelSprache"
        Me.LabelSprache.Size = New System.Drawing.Size(105, 13)
        Me.LabelSprache.Text = "Language"
        '
        'TextBoxSprache
        '
        Me.TextBoxSprache.Location = New System.Drawing.Point(120, 154)
        Me.TextBoxSprache.Name = "TextBoxSprache"
        Me.TextBoxSprache.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxSprache.TabIndex = 4
        Me.TextBoxSprache.Text = "EN"
        '
        'LabelHost
        '
        Me.LabelHost.Location = New System.Drawing.Point(12, 185)
        Me.LabelHost.Name = "LabelHost"
        Me.LabelHost.Size = New System.Drawing.Size(105, 13)
        Me.LabelHost.Text = "Host"
        '
        'TextBoxHost
        '
        Me.TextBoxHost.Location = New System.Drawing.Point(120, 182)
        Me.TextBoxHost.Name = "TextBoxHost"
        Me.TextBoxHost.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxHost.TabIndex = 5
        '
        'LabelSysnum
        '
        Me.LabelSysnum.Location = New System.Drawing.Point(12, 213)
        Me.LabelSysnum.Name = "LabelSysnum"
        Me.LabelSysnum.Size = New System.Drawing.Size(105, 13)
        Me.LabelSysnum.Text = "System Nbr."
        '
        'TextBoxSysnum
        '
        Me.TextBoxSysnum.Location = New System.Drawing.Point(120, 210)
        Me.TextBoxSysnum.MaxLength = 2
        Me.TextBoxSysnum.Name = "TextBoxSysnum"
        Me.TextBoxSysnum.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxSysnum.TabIndex = 6
        '
        'LabelSAPRouter
        '
        Me.LabelSAPRouter.Location = New System.Drawing.Point(12, 241)
        Me.LabelSAPRouter.Name = "LabelSAPRouter"
        Me.LabelSAPRouter.Size = New System.Drawing.Size(105, 13)
        Me.LabelSAPRouter.Text = "SAProuter"
        '
        'TextBoxSAPRouter
        '
        Me.TextBoxSAPRouter.Location = New System.Drawing.Point(120, 238)
        Me.TextBoxSAPRouter.Name = "TextBoxSAPRouter"
        Me.TextBoxSAPRouter.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxSAPRouter.TabIndex = 7
        '
        'CheckBoxSave
        '
        Me.CheckBoxSave.AutoSize = True
        Me.CheckBoxSave.Location = New System.Drawing.Point(120, 266)
        Me.CheckBoxSave.Name = "CheckBoxSave"
        Me.CheckBoxSave.TabIndex = 8
        Me.CheckBoxSave.Text = "Save Data"
        Me.CheckBoxSave.UseVisualStyleBackColor = True
        '
        'ButtonLogin
        '
        Me.ButtonLogin.Location = New System.Drawing.Point(120, 296)
        Me.ButtonLogin.Name = "ButtonLogin"
        Me.ButtonLogin.Size = New System.Drawing.Size(95, 23)
        Me.ButtonLogin.TabIndex = 9
        Me.ButtonLogin.Text = "Login"
        Me.ButtonLogin.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(225, 296)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(95, 23)
        Me.ButtonCancel.TabIndex = 10
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'FormSAPNcoLogin
        '
        Me.AcceptButton = Me.ButtonLogin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(334, 331)
        Me.Controls.Add(Me.LabelBenutzerdaten)
        Me.Controls.Add(Me.LabelSystem)
        Me.Controls.Add(Me.ComboBoxSystem)
        Me.Controls.Add(Me.LabelMandant)
        Me.Controls.Add(Me.TextBoxMandant)
        Me.Controls.Add(Me.LabelBenutzer)
        Me.Controls.Add(Me.TextBoxBenutzer)
        Me.Controls.Add(Me.LabelKennwort)
        Me.Controls.Add(Me.TextBoxKennwort)
        Me.Controls.Add(Me.LabelSprache)
        Me.Controls.Add(Me.TextBoxSprache)
        Me.Controls.Add(Me.LabelHost)
        Me.Controls.Add(Me.TextBoxHost)
        Me.Controls.Add(Me.LabelSysnum)
        Me.Controls.Add(Me.TextBoxSysnum)
        Me.Controls.Add(Me.LabelSAPRouter)
        Me.Controls.Add(Me.TextBoxSAPRouter)
        Me.Controls.Add(Me.CheckBoxSave)
        Me.Controls.Add(Me.ButtonLogin)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormSAPNcoLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SAP Login"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelBenutzerdaten As System.Windows.Forms.Label
    Friend WithEvents LabelSystem As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSystem As System.Windows.Forms.ComboBox
    Friend WithEvents LabelMandant As System.Windows.Forms.Label
    Friend WithEvents TextBoxMandant As System.Windows.Forms.TextBox
    Friend WithEvents LabelBenutzer As System.Windows.Forms.Label
    Friend WithEvents TextBoxBenutzer As System.Windows.Forms.TextBox
    Friend WithEvents LabelKennwort As System.Windows.Forms.Label
    Friend WithEvents TextBoxKennwort As System.Windows.Forms.TextBox
    Friend WithEvents LabelSprache As System.Windows.Forms.Label
    Friend WithEvents TextBoxSprache As System.Windows.Forms.TextBox
    Friend WithEvents LabelHost As System.Windows.Forms.Label
    Friend WithEvents TextBoxHost As System.Windows.Forms.TextBox
    Friend WithEvents LabelSysnum As System.Windows.Forms.Label
    Friend WithEvents TextBoxSysnum As System.Windows.Forms.TextBox
    Friend WithEvents LabelSAPRouter As System.Windows.Forms.Label
    Friend WithEvents TextBoxSAPRouter As System.Windows.Forms.TextBox
    Public WithEvents CheckBoxSave As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonLogin As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
