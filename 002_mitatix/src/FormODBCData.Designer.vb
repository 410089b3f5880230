<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormODBCData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormODBCData))
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ComboBoxDSN = New System.Windows.Forms.ComboBox()
        Me.ButtonExcel = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.TextBoxExcel = New System.Windows.Forms.TextBox()
        Me.TextBoxAccess = New System.Windows.Forms.TextBox()
        Me.ButtonDSN = New System.Windows.Forms.Button()
        Me.TextBoxODBC = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(279, 145)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(83, 23)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(379, 145)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(83, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ComboBoxDSN
        '
        Me.ComboBoxDSN.FormattingEnabled = True
        Me.ComboBoxDSN.Location = New System.Drawing.Point(106, 71)
        Me.ComboBoxDSN.Name = "ComboBoxDSN"
        Me.ComboBoxDSN.Size = New System.Drawing.Size(356, 21)
        Me.ComboBoxDSN.TabIndex = 6
        '
        'ButtonExcel
        '
        Me.ButtonExcel.Location = New System.Drawing.Point(17, 42)
        Me.ButtonExcel.Name = "ButtonExcel"
        Me.ButtonExcel.Size = New System.Drawing.Size(83, 23)
        Me.ButtonExcel.TabIndex = 7
        Me.ButtonExcel.Text = "MS Excel"
        Me.ButtonExcel.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(17, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 23)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "MS Access"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'TextBoxExcel
        '
        Me.TextBoxExcel.Location = New System.Drawing.Point(106, 42)
        Me.TextBoxExcel.Name = "TextBoxExcel"
        Me.TextBoxExcel.Size = New System.Drawing.Size(356, 20)
        Me.TextBoxExcel.TabIndex = 9
        '
        'TextBoxAccess
        '
        Me.TextBoxAccess.Location = New System.Drawing.Point(106, 13)
        Me.TextBoxAccess.Name = "TextBoxAccess"
        Me.TextBoxAccess.Size = New System.Drawing.Size(356, 20)
        Me.TextBoxAccess.TabIndex = 10
        '
        'ButtonDSN
        '
        Me.ButtonDSN.Location = New System.Drawing.Point(17, 71)
        Me.ButtonDSN.Name = "ButtonDSN"
        Me.ButtonDSN.Size = New System.Drawing.Size(83, 23)
        Me.ButtonDSN.TabIndex = 11
        Me.ButtonDSN.Text = "DSN"
        Me.ButtonDSN.UseVisualStyleBackColor = True
        '
        'TextBoxODBC
        '
        Me.TextBoxODBC.Location = New System.Drawing.Point(17, 109)
        Me.TextBoxODBC.Name = "TextBoxODBC"
        Me.TextBoxODBC.Size = New System.Drawing.Size(445, 20)
        Me.TextBoxODBC.TabIndex = 12
        '
        'FormODBCData
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(494, 180)
        Me.Controls.Add(Me.TextBoxODBC)
        Me.Controls.Add(Me.ButtonDSN)
        Me.Controls.Add(Me.TextBoxAccess)
        Me.Controls.Add(Me.TextBoxExcel)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ButtonExcel)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ComboBoxDSN)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormODBCData"
        Me.Text = "T3Copy ODBC Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ComboBoxDSN As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonExcel As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBoxExcel As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAccess As System.Windows.Forms.TextBox
    Friend WithEvents ButtonDSN As System.Windows.Forms.Button
    Friend WithEvents TextBoxODBC As System.Windows.Forms.TextBox
End Class
