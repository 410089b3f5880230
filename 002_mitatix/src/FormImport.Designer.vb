<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormImport))
        Me.btnImportExec = New System.Windows.Forms.Button()
        Me.textImport = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnImportExec
        '
        Me.btnImportExec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImportExec.Location = New System.Drawing.Point(1048, 383)
        Me.btnImportExec.Name = "btnImportExec"
        Me.btnImportExec.Size = New System.Drawing.Size(189, 45)
        Me.btnImportExec.TabIndex = 0
        Me.btnImportExec.Text = "Import"
        Me.btnImportExec.UseVisualStyleBackColor = True
        '
        'textImport
        '
        Me.textImport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textImport.Location = New System.Drawing.Point(14, 21)
        Me.textImport.Multiline = True
        Me.textImport.Name = "textImport"
        Me.textImport.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textImport.Size = New System.Drawing.Size(1223, 356)
        Me.textImport.TabIndex = 1
        '
        'FormImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1268, 450)
        Me.Controls.Add(Me.textImport)
        Me.Controls.Add(Me.btnImportExec)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormImport"
        Me.Text = "Import"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnImportExec As Button
    Friend WithEvents textImport As TextBox
End Class
