<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSchedulerOverview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSchedulerOverview))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeaderTask = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderTarget = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderTrigger = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonTasksAuslesen = New System.Windows.Forms.Button()
        Me.ButtonNeuenTaskErstellen = New System.Windows.Forms.Button()
        Me.ButtonTasksEditieren = New System.Windows.Forms.Button()
        Me.ButtonTasksLöschen = New System.Windows.Forms.Button()
        Me.ButtonTaskAusführen = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderTask, Me.ColumnHeaderTarget, Me.ColumnHeaderTrigger, Me.ColumnHeaderType})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(12, 12)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(700, 250)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ColumnHeaderTask.Text = "Task"
        Me.ColumnHeaderTask.Width = 150
        Me.ColumnHeaderTarget.Text = "Target"
        Me.ColumnHeaderTarget.Width = 90
        Me.ColumnHeaderTrigger.Text = "Trigger"
        Me.ColumnHeaderTrigger.Width = 400
        Me.ColumnHeaderType.Text = "Type"
        Me.ColumnHeaderType.Width = 50
        '
        'Buttons
        '
        Me.ButtonTasksAuslesen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTasksAuslesen.Location = New System.Drawing.Point(12, 272)
        Me.ButtonTasksAuslesen.Name = "ButtonTasksAuslesen"
        Me.ButtonTasksAuslesen.Size = New System.Drawing.Size(95, 23)
        Me.ButtonTasksAuslesen.TabIndex = 1
        Me.ButtonTasksAuslesen.Text = "List Tasks"
        Me.ButtonNeuenTaskErstellen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonNeuenTaskErstellen.Location = New System.Drawing.Point(113, 272)
        Me.ButtonNeuenTaskErstellen.Name = "ButtonNeuenTaskErstellen"
        Me.ButtonNeuenTaskErstellen.Size = New System.Drawing.Size(95, 23)
        Me.ButtonNeuenTaskErstellen.TabIndex = 2
        Me.ButtonNeuenTaskErstellen.Text = "Create new Task"
        Me.ButtonTasksEditieren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTasksEditieren.Location = New System.Drawing.Point(214, 272)
        Me.ButtonTasksEditieren.Name = "ButtonTasksEditieren"
        Me.ButtonTasksEditieren.Size = New System.Drawing.Size(95, 23)
        Me.ButtonTasksEditieren.TabIndex = 3
        Me.ButtonTasksEditieren.Text = "Edit task"
        Me.ButtonTasksLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTasksLöschen.Location = New System.Drawing.Point(315, 272)
        Me.ButtonTasksLöschen.Name = "ButtonTasksLöschen"
        Me.ButtonTasksLöschen.Size = New System.Drawing.Size(95, 23)
        Me.ButtonTasksLöschen.TabIndex = 4
        Me.ButtonTasksLöschen.Text = "Delete Task"
        Me.ButtonTaskAusführen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonTaskAusführen.Location = New System.Drawing.Point(416, 272)
        Me.ButtonTaskAusführen.Name = "ButtonTaskAusführen"
        Me.ButtonTaskAusführen.Size = New System.Drawing.Size(95, 23)
        Me.ButtonTaskAusführen.TabIndex = 5
        Me.ButtonTaskAusführen.Text = "Execute Task"
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(637, 272)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 6
        Me.ButtonClose.Text = "Close"
        '
        'FormSchedulerOverview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 307)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.ButtonTasksAuslesen)
        Me.Controls.Add(Me.ButtonNeuenTaskErstellen)
        Me.Controls.Add(Me.ButtonTasksEditieren)
        Me.Controls.Add(Me.ButtonTasksLöschen)
        Me.Controls.Add(Me.ButtonTaskAusführen)
        Me.Controls.Add(Me.ButtonClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormSchedulerOverview"
        Me.Text = "Scheduler Overview"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderTask As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderTarget As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderTrigger As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonTasksAuslesen As System.Windows.Forms.Button
    Friend WithEvents ButtonNeuenTaskErstellen As System.Windows.Forms.Button
    Friend WithEvents ButtonTasksEditieren As System.Windows.Forms.Button
    Friend WithEvents ButtonTasksLöschen As System.Windows.Forms.Button
    Friend WithEvents ButtonTaskAusführen As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
