<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormStart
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormStart))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.JobChainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchedulerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StructureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditTableStructureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateDestinationTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteStructureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetToolStripMenuItemQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditTableStructureToolStripMenuItemQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateDestinationTableToolStripMenuItemQuery = New System.Windows.Forms.ToolStripMenuItem()
        Me.SAPSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgrammordnerÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerknüpfungZumProgrammorderErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatenordnerÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoActivationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DataGridViewDarstellung = New System.Windows.Forms.DataGridView()
        Me.DataGridViewQueries = New System.Windows.Forms.DataGridView()
        Me.ButtonGetTableStructure = New System.Windows.Forms.Button()
        Me.ButtonEditTableStructure = New System.Windows.Forms.Button()
        Me.ButtonCreateDestinationTable = New System.Windows.Forms.Button()
        Me.ButtonGetQueryStructure = New System.Windows.Forms.Button()
        Me.ButtonEditStructure = New System.Windows.Forms.Button()
        Me.ButtonCreateDestinationTable2 = New System.Windows.Forms.Button()
        Me.ButtonRun = New System.Windows.Forms.Button()
        Me.ButtonR3Logon = New System.Windows.Forms.Button()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ButtonQuit = New System.Windows.Forms.Button()
        Me.ComboLanguage = New System.Windows.Forms.ComboBox()
        Me.LabelConnection = New System.Windows.Forms.Label()
        Me.TimerConnected = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridViewDarstellung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewQueries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.RunToolStripMenuItem, Me.StructureToolStripMenuItem, Me.SAPSystemToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(571, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "File"
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Text = "Quit"
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunToolStripMenuItem1, Me.JobChainToolStripMenuItem, Me.SchedulerToolStripMenuItem, Me.WizardToolStripMenuItem})
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        Me.RunToolStripMenuItem.Text = "Run"
        Me.RunToolStripMenuItem1.Name = "RunToolStripMenuItem1"
        Me.RunToolStripMenuItem1.Text = "Run"
        Me.JobChainToolStripMenuItem.Name = "JobChainToolStripMenuItem"
        Me.JobChainToolStripMenuItem.Text = "Job Chain"
        Me.SchedulerToolStripMenuItem.Name = "SchedulerToolStripMenuItem"
        Me.SchedulerToolStripMenuItem.Text = "Scheduler"
        Me.WizardToolStripMenuItem.Name = "WizardToolStripMenuItem"
        Me.WizardToolStripMenuItem.Text = "Wizard"
        '
        'StructureToolStripMenuItem
        '
        Me.StructureToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetToolStripMenuItem, Me.EditTableStructureToolStripMenuItem, Me.CreateDestinationTableToolStripMenuItem, Me.DeleteStructureToolStripMenuItem, Me.GetToolStripMenuItemQuery, Me.EditTableStructureToolStripMenuItemQuery, Me.CreateDestinationTableToolStripMenuItemQuery})
        Me.StructureToolStripMenuItem.Name = "StructureToolStripMenuItem"
        Me.StructureToolStripMenuItem.Text = "Structure"
        Me.GetToolStripMenuItem.Name = "GetToolStripMenuItem"
        Me.GetToolStripMenuItem.Text = "Get SAP Table Structure"
        Me.EditTableStructureToolStripMenuItem.Name = "EditTableStructureToolStripMenuItem"
        Me.EditTableStructureToolStripMenuItem.Text = "Edit table structure"
        Me.CreateDestinationTableToolStripMenuItem.Name = "CreateDestinationTableToolStripMenuItem"
        Me.CreateDestinationTableToolStripMenuItem.Text = "Create destination table"
        Me.DeleteStructureToolStripMenuItem.Name = "DeleteStructureToolStripMenuItem"
        Me.DeleteStructureToolStripMenuItem.Text = "Delete the structure"
        Me.GetToolStripMenuItemQuery.Name = "GetToolStripMenuItemQuery"
        Me.GetToolStripMenuItemQuery.Text = "Get Query Structure"
        Me.EditTableStructureToolStripMenuItemQuery.Name = "EditTableStructureToolStripMenuItemQuery"
        Me.EditTableStructureToolStripMenuItemQuery.Text = "Edit Query Structure"
        Me.CreateDestinationTableToolStripMenuItemQuery.Name = "CreateDestinationTableToolStripMenuItemQuery"
        Me.CreateDestinationTableToolStripMenuItemQuery.Text = "Create Destination Table"
        '
        'SAPSystemToolStripMenuItem
        '
        Me.SAPSystemToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogonToolStripMenuItem, Me.ClearPasswordToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.InfoToolStripMenuItem})
        Me.SAPSystemToolStripMenuItem.Name = "SAPSystemToolStripMenuItem"
        Me.SAPSystemToolStripMenuItem.Text = "SAP"
        Me.LogonToolStripMenuItem.Name = "LogonToolStripMenuItem"
        Me.LogonToolStripMenuItem.Text = "Login"
        Me.ClearPasswordToolStripMenuItem.Name = "ClearPasswordToolStripMenuItem"
        Me.ClearPasswordToolStripMenuItem.Text = "Password list"
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Text = "Options"
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Text = "Info"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgrammordnerÖffnenToolStripMenuItem, Me.VerknüpfungZumProgrammorderErstellenToolStripMenuItem, Me.DatenordnerÖffnenToolStripMenuItem, Me.LogToolStripMenuItem})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Text = "Extras"
        Me.ProgrammordnerÖffnenToolStripMenuItem.Name = "ProgrammordnerÖffnenToolStripMenuItem"
        Me.ProgrammordnerÖffnenToolStripMenuItem.Text = "Open application directory"
        Me.VerknüpfungZumProgrammorderErstellenToolStripMenuItem.Name = "VerknüpfungZumProgrammorderErstellenToolStripMenuItem"
        Me.VerknüpfungZumProgrammorderErstellenToolStripMenuItem.Text = "Create link to application directory"
        Me.DatenordnerÖffnenToolStripMenuItem.Name = "DatenordnerÖffnenToolStripMenuItem"
        Me.DatenordnerÖffnenToolStripMenuItem.Text = "Open data folder"
        Me.LogToolStripMenuItem.Name = "LogToolStripMenuItem"
        Me.LogToolStripMenuItem.Text = "Show Logtable"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.RegistrationToolStripMenuItem, Me.NoActivationToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "Help"
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Text = "About"
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Text = "Registration"
        Me.NoActivationToolStripMenuItem.Name = "NoActivationToolStripMenuItem"
        Me.NoActivationToolStripMenuItem.Text = "No Activation"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(547, 285)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridViewDarstellung)
        Me.TabPage1.Controls.Add(Me.ButtonGetTableStructure)
        Me.TabPage1.Controls.Add(Me.ButtonEditTableStructure)
        Me.TabPage1.Controls.Add(Me.ButtonCreateDestinationTable)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(539, 259)
        Me.TabPage1.Text = "Tables"
        '
        'DataGridViewDarstellung
        '
        Me.DataGridViewDarstellung.AllowUserToAddRows = False
        Me.DataGridViewDarstellung.AllowUserToDeleteRows = False
        Me.DataGridViewDarstellung.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewDarstellung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewDarstellung.Columns.Add("ColumnLinkName", "Link")
        Me.DataGridViewDarstellung.Columns.Add("ColumnDestinationTable", "Destination table")
        Me.DataGridViewDarstellung.Columns.Add("ColumnDestinationODBC", "Destination ODBC")
        Me.DataGridViewDarstellung.Location = New System.Drawing.Point(6, 6)
        Me.DataGridViewDarstellung.MultiSelect = False
        Me.DataGridViewDarstellung.Name = "DataGridViewDarstellung"
        Me.DataGridViewDarstellung.ReadOnly = True
        Me.DataGridViewDarstellung.RowHeadersVisible = False
        Me.DataGridViewDarstellung.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewDarstellung.Size = New System.Drawing.Size(527, 214)
        Me.DataGridViewDarstellung.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DataGridViewQueries)
        Me.TabPage2.Controls.Add(Me.ButtonGetQueryStructure)
        Me.TabPage2.Controls.Add(Me.ButtonEditStructure)
        Me.TabPage2.Controls.Add(Me.ButtonCreateDestinationTable2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(539, 259)
        Me.TabPage2.Text = "Queries"
        '
        'DataGridViewQueries
        '
        Me.DataGridViewQueries.AllowUserToAddRows = False
        Me.DataGridViewQueries.AllowUserToDeleteRows = False
        Me.DataGridViewQueries.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewQueries.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewQueries.Columns.Add("ColumnQueryName", "Query name")
        Me.DataGridViewQueries.Columns.Add("ColumnQuery", "SAP query")
        Me.DataGridViewQueries.Columns.Add("ColumnDestinationTable2", "Destination table")
        Me.DataGridViewQueries.Columns.Add("ColumnDestinationODBC2", "Destination ODBC")
        Me.DataGridViewQueries.Location = New System.Drawing.Point(6, 6)
        Me.DataGridViewQueries.MultiSelect = False
        Me.DataGridViewQueries.Name = "DataGridViewQueries"
        Me.DataGridViewQueries.ReadOnly = True
        Me.DataGridViewQueries.RowHeadersVisible = False
        Me.DataGridViewQueries.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewQueries.Size = New System.Drawing.Size(527, 214)
        Me.DataGridViewQueries.TabIndex = 0
        '
        'ButtonGetTableStructure
        '
        Me.ButtonGetTableStructure.Location = New System.Drawing.Point(6, 226)
        Me.ButtonGetTableStructure.Name = "ButtonGetTableStructure"
        Me.ButtonGetTableStructure.Size = New System.Drawing.Size(170, 27)
        Me.ButtonGetTableStructure.TabIndex = 2
        Me.ButtonGetTableStructure.Text = "Get Sap Table Structure"
        Me.ButtonGetTableStructure.UseVisualStyleBackColor = True
        '
        'ButtonEditTableStructure
        '
        Me.ButtonEditTableStructure.Location = New System.Drawing.Point(182, 226)
        Me.ButtonEditTableStructure.Name = "ButtonEditTableStructure"
        Me.ButtonEditTableStructure.Size = New System.Drawing.Size(170, 27)
        Me.ButtonEditTableStructure.TabIndex = 3
        Me.ButtonEditTableStructure.Text = "Edit Table Structure"
        Me.ButtonEditTableStructure.UseVisualStyleBackColor = True
        '
        'ButtonCreateDestinationTable
        '
        Me.ButtonCreateDestinationTable.Location = New System.Drawing.Point(358, 226)
        Me.ButtonCreateDestinationTable.Name = "ButtonCreateDestinationTable"
        Me.ButtonCreateDestinationTable.Size = New System.Drawing.Size(170, 27)
        Me.ButtonCreateDestinationTable.TabIndex = 4
        Me.ButtonCreateDestinationTable.Text = "Ceate Destination Table"
        Me.ButtonCreateDestinationTable.UseVisualStyleBackColor = True
        '
        'ButtonGetQueryStructure
        '
        Me.ButtonGetQueryStructure.Location = New System.Drawing.Point(6, 226)
        Me.ButtonGetQueryStructure.Name = "ButtonGetQueryStructure"
        Me.ButtonGetQueryStructure.Size = New System.Drawing.Size(170, 27)
        Me.ButtonGetQueryStructure.TabIndex = 5
        Me.ButtonGetQueryStructure.Text = "Get Query Structure"
        Me.ButtonGetQueryStructure.UseVisualStyleBackColor = True
        '
        'ButtonEditStructure
        '
        Me.ButtonEditStructure.Location = New System.Drawing.Point(182, 226)
        Me.ButtonEditStructure.Name = "ButtonEditStructure"
        Me.ButtonEditStructure.Size = New System.Drawing.Size(170, 27)
        Me.ButtonEditStructure.TabIndex = 6
        Me.ButtonEditStructure.Text = "Edit Query Structure"
        Me.ButtonEditStructure.UseVisualStyleBackColor = True
        '
        'ButtonCreateDestinationTable2
        '
        Me.ButtonCreateDestinationTable2.Location = New System.Drawing.Point(358, 226)
        Me.ButtonCreateDestinationTable2.Name = "ButtonCreateDestinationTable2"
        Me.ButtonCreateDestinationTable2.Size = New System.Drawing.Size(170, 27)
        Me.ButtonCreateDestinationTable2.TabIndex = 7
        Me.ButtonCreateDestinationTable2.Text = "Create Destination Table"
        Me.ButtonCreateDestinationTable2.UseVisualStyleBackColor = True
        '
        'ButtonRun
        '
        Me.ButtonRun.Location = New System.Drawing.Point(12, 320)
        Me.ButtonRun.Name = "ButtonRun"
        Me.ButtonRun.Size = New System.Drawing.Size(130, 27)
        Me.ButtonRun.TabIndex = 8
        Me.ButtonRun.Text = "Extract Data"
        Me.ButtonRun.UseVisualStyleBackColor = True
        '
        'ButtonR3Logon
        '
        Me.ButtonR3Logon.Location = New System.Drawing.Point(148, 320)
        Me.ButtonR3Logon.Name = "ButtonR3Logon"
        Me.ButtonR3Logon.Size = New System.Drawing.Size(130, 27)
        Me.ButtonR3Logon.TabIndex = 9
        Me.ButtonR3Logon.Text = "SAP Logon"
        Me.ButtonR3Logon.UseVisualStyleBackColor = True
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Location = New System.Drawing.Point(284, 320)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(130, 27)
        Me.ButtonRefresh.TabIndex = 10
        Me.ButtonRefresh.Text = "Refresh"
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'ButtonQuit
        '
        Me.ButtonQuit.Location = New System.Drawing.Point(445, 320)
        Me.ButtonQuit.Name = "ButtonQuit"
        Me.ButtonQuit.Size = New System.Drawing.Size(110, 27)
        Me.ButtonQuit.TabIndex = 11
        Me.ButtonQuit.Text = "Quit"
        Me.ButtonQuit.UseVisualStyleBackColor = True
        '
        'ComboLanguage
        '
        Me.ComboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboLanguage.Items.AddRange(New Object() {"EN", "DE"})
        Me.ComboLanguage.Location = New System.Drawing.Point(380, 352)
        Me.ComboLanguage.Name = "ComboLanguage"
        Me.ComboLanguage.Size = New System.Drawing.Size(50, 21)
        Me.ComboLanguage.TabIndex = 12
        '
        'LabelConnection
        '
        Me.LabelConnection.AutoSize = True
        Me.LabelConnection.Location = New System.Drawing.Point(12, 358)
        Me.LabelConnection.Name = "LabelConnection"
        Me.LabelConnection.Size = New System.Drawing.Size(10, 13)
        Me.LabelConnection.TabIndex = 13
        Me.LabelConnection.Text = "-"
        '
        'TimerConnected
        '
        Me.TimerConnected.Interval = 10000
        '
        'FormStart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 408)
        Me.Controls.Add(Me.ComboLanguage)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ButtonRun)
        Me.Controls.Add(Me.ButtonR3Logon)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.ButtonQuit)
        Me.Controls.Add(Me.LabelConnection)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormStart"
        Me.Text = "mitatix overview"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DataGridViewDarstellung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewQueries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JobChainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchedulerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StructureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditTableStructureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateDestinationTableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteStructureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetToolStripMenuItemQuery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditTableStructureToolStripMenuItemQuery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateDestinationTableToolStripMenuItemQuery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SAPSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearPasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgrammordnerÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerknüpfungZumProgrammorderErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatenordnerÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoActivationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewDarstellung As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewQueries As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonGetTableStructure As System.Windows.Forms.Button
    Friend WithEvents ButtonEditTableStructure As System.Windows.Forms.Button
    Friend WithEvents ButtonCreateDestinationTable As System.Windows.Forms.Button
    Friend WithEvents ButtonGetQueryStructure As System.Windows.Forms.Button
    Friend WithEvents ButtonEditStructure As System.Windows.Forms.Button
    Friend WithEvents ButtonCreateDestinationTable2 As System.Windows.Forms.Button
    Friend WithEvents ButtonRun As System.Windows.Forms.Button
    Friend WithEvents ButtonR3Logon As System.Windows.Forms.Button
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents ButtonQuit As System.Windows.Forms.Button
    Friend WithEvents ComboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents LabelConnection As System.Windows.Forms.Label
    Friend WithEvents TimerConnected As System.Windows.Forms.Timer
End Class
