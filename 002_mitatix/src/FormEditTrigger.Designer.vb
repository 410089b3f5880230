<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEditTrigger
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEditTrigger))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageLogin = New System.Windows.Forms.TabPage()
        Me.TabPageWeekly = New System.Windows.Forms.TabPage()
        Me.TabPageMonthly = New System.Windows.Forms.TabPage()
        Me.TabPageDaily = New System.Windows.Forms.TabPage()
        Me.TabPageTime = New System.Windows.Forms.TabPage()
        Me.TabPageIdle = New System.Windows.Forms.TabPage()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageLogin)
        Me.TabControl1.Controls.Add(Me.TabPageWeekly)
        Me.TabControl1.Controls.Add(Me.TabPageMonthly)
        Me.TabControl1.Controls.Add(Me.TabPageDaily)
        Me.TabControl1.Controls.Add(Me.TabPageTime)
        Me.TabControl1.Controls.Add(Me.TabPageIdle)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.TabIndex = 0
        Me.TabPageLogin.Name = "TabPageLogin"
        Me.TabPageLogin.Text = "Login"
        Me.TabPageWeekly.Name = "TabPageWeekly"
        Me.TabPageWeekly.Text = "Weekly"
        Me.TabPageMonthly.Name = "TabPageMonthly"
        Me.TabPageMonthly.Text = "Monthly"
        Me.TabPageDaily.Name = "TabPageDaily"
        Me.TabPageDaily.Text = "Daily"
        Me.TabPageTime.Name = "TabPageTime"
        Me.TabPageTime.Text = "Time"
        Me.TabPageIdle.Name = "TabPageIdle"
        Me.TabPageIdle.Text = "Idle"
        '
        'FormEditTrigger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 370)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormEditTrigger"
        Me.Text = "Edit Trigger"
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageLogin As System.Windows.Forms.TabPage
    Friend WithEvents TabPageWeekly As System.Windows.Forms.TabPage
    Friend WithEvents TabPageMonthly As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDaily As System.Windows.Forms.TabPage
    Friend WithEvents TabPageTime As System.Windows.Forms.TabPage
    Friend WithEvents TabPageIdle As System.Windows.Forms.TabPage
End Class
