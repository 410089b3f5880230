<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormWizard))
        Me.ButtonLogon = New System.Windows.Forms.Button()
        Me.ButtonGetTableStructure = New System.Windows.Forms.Button()
        Me.ButtonEditTableStructure = New System.Windows.Forms.Button()
        Me.ButtonCreateDestinationTable = New System.Windows.Forms.Button()
        Me.ButtonMITATIXRun = New System.Windows.Forms.Button()
        Me.LabelNo1 = New System.Windows.Forms.Label()
        Me.LabelNo2 = New System.Windows.Forms.Label()
        Me.LabelNo3 = New System.Windows.Forms.Label()
        Me.LabelNo4 = New System.Windows.Forms.Label()
        Me.LabelNo5 = New System.Windows.Forms.Label()
        Me.LabelTableCall = New System.Windows.Forms.Label()
        Me.TextBoxTableCall = New System.Windows.Forms.TextBox()
        Me.ButtonFinished = New System.Windows.Forms.Button()
        Me.LabelNo6 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonLogon
        '
        Me.ButtonLogon.Location = New System.Drawing.Point(31, 12)
        Me.ButtonLogon.Name = "ButtonLogon"
        Me.ButtonLogon.Size = New System.Drawing.Size(255, 23)
        Me.ButtonLogon.TabIndex = 0
        Me.ButtonLogon.Text = "SAP Logon"
        Me.ButtonLogon.UseVisualStyleBackColor = True
        '
        'ButtonGetTableStructure
        '
        Me.ButtonGetTableStructure.Enabled = False
        Me.ButtonGetTableStructure.Location = New System.Drawing.Point(31, 41)
        Me.ButtonGetTableStructure.Name = "ButtonGetTableStructure"
        Me.ButtonGetTableStructure.Size = New System.Drawing.Size(255, 23)
        Me.ButtonGetTableStructure.TabIndex = 1
        Me.ButtonGetTableStructure.Text = "Get SAP Table Structure"
        Me.ButtonGetTableStructure.UseVisualStyleBackColor = True
        '
        'ButtonEditTableStructure
        '
        Me.ButtonEditTableStructure.Enabled = False
        Me.ButtonEditTableStructure.Location = New System.Drawing.Point(31, 71)
        Me.ButtonEditTableStructure.Name = "ButtonEditTableStructure"
        Me.ButtonEditTableStructure.Size = New System.Drawing.Size(255, 23)
        Me.ButtonEditTableStructure.TabIndex = 2
        Me.ButtonEditTableStructure.Text = "Edit Table Structure"
        Me.ButtonEditTableStructure.UseVisualStyleBackColor = True
        '
        'ButtonCreateDestinationTable
        '
        Me.ButtonCreateDestinationTable.Enabled = False
        Me.ButtonCreateDestinationTable.Location = New System.Drawing.Point(31, 101)
        Me.ButtonCreateDestinationTable.Name = "ButtonCreateDestinationTable"
        Me.ButtonCreateDestinationTable.Size = New System.Drawing.Size(255, 23)
        Me.ButtonCreateDestinationTable.TabIndex = 3
        Me.ButtonCreateDestinationTable.Text = "Create Destination Table"
        Me.ButtonCreateDestinationTable.UseVisualStyleBackColor = True
        '
        'ButtonMITATIXRun
        '
        Me.ButtonMITATIXRun.Enabled = False
        Me.ButtonMITATIXRun.Location = New System.Drawing.Point(31, 131)
        Me.ButtonMITATIXRun.Name = "ButtonMITATIXRun"
        Me.ButtonMITATIXRun.Size = New System.Drawing.Size(255, 23)
        Me.ButtonMITATIXRun.TabIndex = 4
        Me.ButtonMITATIXRun.Text = "MITATIX Run"
        Me.ButtonMITATIXRun.UseVisualStyleBackColor = True
        '
        'LabelNo1
        '
        Me.LabelNo1.AutoSize = True
        Me.LabelNo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNo1.ForeColor = System.Drawing.Color.Blue
        Me.LabelNo1.Location = New System.Drawing.Point(9, 15)
        Me.LabelNo1.Name = "LabelNo1"
        Me.LabelNo1.Size = New System.Drawing.Size(16, 16)
        Me.LabelNo1.TabIndex = 5
        Me.LabelNo1.Text = "1"
        '
        'LabelNo2
        '
        Me.LabelNo2.AutoSize = True
        Me.LabelNo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNo2.ForeColor = System.Drawing.Color.Blue
        Me.LabelNo2.Location = New System.Drawing.Point(9, 44)
        Me.LabelNo2.Name = "LabelNo2"
        Me.LabelNo2.Size = New System.Drawing.Size(16, 16)
        Me.LabelNo2.TabIndex = 6
        Me.LabelNo2.Text = "2"
        '
        'LabelNo3
        '
        Me.LabelNo3.AutoSize = True
        Me.LabelNo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNo3.ForeColor = System.Drawing.Color.Blue
        Me.LabelNo3.Location = New System.Drawing.Point(9, 74)
        Me.LabelNo3.Name = "LabelNo3"
        Me.LabelNo3.Size = New System.Drawing.Size(16, 16)
        Me.LabelNo3.TabIndex = 7
        Me.LabelNo3.Text = "3"
        '
        'LabelNo4
        '
        Me.LabelNo4.AutoSize = True
        Me.LabelNo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNo4.ForeColor = System.Drawing.Color.Blue
        Me.LabelNo4.Location = New System.Drawing.Point(9, 104)
        Me.LabelNo4.Name = "LabelNo4"
        Me.LabelNo4.Size = New System.Drawing.Size(16, 16)
        Me.LabelNo4.TabIndex = 8
        Me.LabelNo4.Text = "4"
        '
        'LabelNo5
        '
        Me.LabelNo5.AutoSize = True
        Me.LabelNo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNo5.ForeColor = System.Drawing.Color.Blue
        Me.LabelNo5.Location = New System.Drawing.Point(9, 133)
        Me.LabelNo5.Name = "LabelNo5"
        Me.LabelNo5.Size = New System.Drawing.Size(16, 16)
        Me.LabelNo5.TabIndex = 9
        Me.LabelNo5.Text = "5"
        '
        'LabelTableCall
        '
        Me.LabelTableCall.AutoSize = True
        Me.LabelTableCall.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTableCall.ForeColor = System.Drawing.Color.Blue
        Me.LabelTableCall.Location = New System.Drawing.Point(33, 170)
        Me.LabelTableCall.Name = "LabelTableCall"
        Me.LabelTableCall.Size = New System.Drawing.Size(137, 13)
        Me.LabelTableCall.TabIndex = 10
        Me.LabelTableCall.Text = "To copy this table call:"
        '
        'TextBoxTableCall
        '
        Me.TextBoxTableCall.Location = New System.Drawing.Point(31, 186)
        Me.TextBoxTableCall.Name = "TextBoxTableCall"
        Me.TextBoxTableCall.ReadOnly = True
        Me.TextBoxTableCall.Size = New System.Drawing.Size(255, 20)
        Me.TextBoxTableCall.TabIndex = 11
        '
        'ButtonFinished
        '
        Me.ButtonFinished.Enabled = False
        Me.ButtonFinished.Location = New System.Drawing.Point(31, 212)
        Me.ButtonFinished.Name = "ButtonFinished"
        Me.ButtonFinished.Size = New System.Drawing.Size(255, 23)
        Me.ButtonFinished.TabIndex = 12
        Me.ButtonFinished.Text = "Finished"
        Me.ButtonFinished.UseVisualStyleBackColor = True
        '
        'LabelNo6
        '
        Me.LabelNo6.AutoSize = True
        Me.LabelNo6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNo6.ForeColor = System.Drawing.Color.Blue
        Me.LabelNo6.Location = New System.Drawing.Point(9, 215)
        Me.LabelNo6.Name = "LabelNo6"
        Me.LabelNo6.Size = New System.Drawing.Size(16, 16)
        Me.LabelNo6.TabIndex = 13
        Me.LabelNo6.Text = "6"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox1.Image = My.Resources.Resources.helpk
        Me.PictureBox1.Location = New System.Drawing.Point(292, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 39
        Me.PictureBox1.TabStop = False
        '
        'FormWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 247)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelNo6)
        Me.Controls.Add(Me.ButtonFinished)
        Me.Controls.Add(Me.TextBoxTableCall)
        Me.Controls.Add(Me.LabelTableCall)
        Me.Controls.Add(Me.LabelNo5)
        Me.Controls.Add(Me.LabelNo4)
        Me.Controls.Add(Me.LabelNo3)
        Me.Controls.Add(Me.LabelNo2)
        Me.Controls.Add(Me.LabelNo1)
        Me.Controls.Add(Me.ButtonMITATIXRun)
        Me.Controls.Add(Me.ButtonCreateDestinationTable)
        Me.Controls.Add(Me.ButtonEditTableStructure)
        Me.Controls.Add(Me.ButtonGetTableStructure)
        Me.Controls.Add(Me.ButtonLogon)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormWizard"
        Me.Text = "FormWizard"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonLogon As System.Windows.Forms.Button
    Friend WithEvents ButtonGetTableStructure As System.Windows.Forms.Button
    Friend WithEvents ButtonEditTableStructure As System.Windows.Forms.Button
    Friend WithEvents ButtonCreateDestinationTable As System.Windows.Forms.Button
    Friend WithEvents ButtonMITATIXRun As System.Windows.Forms.Button
    Friend WithEvents LabelNo1 As System.Windows.Forms.Label
    Friend WithEvents LabelNo2 As System.Windows.Forms.Label
    Friend WithEvents LabelNo3 As System.Windows.Forms.Label
    Friend WithEvents LabelNo4 As System.Windows.Forms.Label
    Friend WithEvents LabelNo5 As System.Windows.Forms.Label
    Friend WithEvents LabelTableCall As System.Windows.Forms.Label
    Friend WithEvents TextBoxTableCall As System.Windows.Forms.TextBox
    Friend WithEvents ButtonFinished As System.Windows.Forms.Button
    Friend WithEvents LabelNo6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
