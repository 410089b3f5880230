<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormStructure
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormStructure))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteAllDestinationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlleFelderEintragenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FieldListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SQLOptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SAPOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBoxActive = New System.Windows.Forms.CheckBox()
        Me.LabelCommandline = New System.Windows.Forms.Label()
        Me.TextBoxCommandline = New System.Windows.Forms.TextBox()
        Me.LabelLinkName = New System.Windows.Forms.Label()
        Me.LabelSourceTable = New System.Windows.Forms.Label()
        Me.TextBoxLinkName = New System.Windows.Forms.TextBox()
        Me.TextBoxSourceTable = New System.Windows.Forms.TextBox()
        Me.LabelDestinationTable = New System.Windows.Forms.Label()
        Me.TextBoxDestinationTable = New System.Windows.Forms.TextBox()
        Me.TextBoxDestinationODBC = New System.Windows.Forms.TextBox()
        Me.ButtonDestODBC = New System.Windows.Forms.Button()
        Me.TabControlOverview = New System.Windows.Forms.TabControl()
        Me.TabPageFieldList = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ColName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DestinationField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SourceField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iskey = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Length = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SendDefault = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TabPageSQLOptions = New System.Windows.Forms.TabPage()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.LabelUpdateMode = New System.Windows.Forms.Label()
        Me.ComboBoxUpdateMode = New System.Windows.Forms.ComboBox()
        Me.CheckBoxCheckUpdate = New System.Windows.Forms.CheckBox()
        Me.ButtonCreateSQL = New System.Windows.Forms.Button()
        Me.ButtonDeleteBefore = New System.Windows.Forms.Button()
        Me.ButtonShowTableContent = New System.Windows.Forms.Button()
        Me.TextBoxSQLafter = New System.Windows.Forms.TextBox()
        Me.TextBoxSQLbefore = New System.Windows.Forms.TextBox()
        Me.LabelSQLafter = New System.Windows.Forms.Label()
        Me.LabelSQLbefore = New System.Windows.Forms.Label()
        Me.CheckBoxTransactional = New System.Windows.Forms.CheckBox()
        Me.TabPageSAPOptions = New System.Windows.Forms.TabPage()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.LabelMaxRecords0 = New System.Windows.Forms.Label()
        Me.LabelMaxRecords = New System.Windows.Forms.Label()
        Me.TextBoxMaxRecords = New System.Windows.Forms.TextBox()
        Me.LabelSystem = New System.Windows.Forms.Label()
        Me.ComboBoxSystem = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TextBoxSAPFilter = New System.Windows.Forms.TextBox()
        Me.TextBoxRFCfunctionmodule = New System.Windows.Forms.TextBox()
        Me.LabelFilter = New System.Windows.Forms.Label()
        Me.LabelRFCFunctionModule = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.TextBoxAnzahlFields = New System.Windows.Forms.TextBox()
        Me.LabelHint = New System.Windows.Forms.Label()
        Me.ButtonQuit = New System.Windows.Forms.Button()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ButtonSaveandQuit = New System.Windows.Forms.Button()
        Me.ButtonApply = New System.Windows.Forms.Button()
        Me.ButtonScheduleJob = New System.Windows.Forms.Button()
        Me.btnCreateLink = New System.Windows.Forms.Button()
        Me.SaveShortCut = New System.Windows.Forms.SaveFileDialog()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControlOverview.SuspendLayout()
        Me.TabPageFieldList.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSQLOptions.SuspendLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSAPOptions.SuspendLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.FieldsToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(950, 35)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(54, 29)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(148, 34)
        Me.QuitToolStripMenuItem.Text = "Quit"
        '
        'FieldsToolStripMenuItem
        '
        Me.FieldsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteAllDestinationToolStripMenuItem, Me.AlleFelderEintragenToolStripMenuItem})
        Me.FieldsToolStripMenuItem.Name = "FieldsToolStripMenuItem"
        Me.FieldsToolStripMenuItem.Size = New System.Drawing.Size(73, 29)
        Me.FieldsToolStripMenuItem.Text = "Fields"
        '
        'DeleteAllDestinationToolStripMenuItem
        '
        Me.DeleteAllDestinationToolStripMenuItem.Name = "DeleteAllDestinationToolStripMenuItem"
        Me.DeleteAllDestinationToolStripMenuItem.Size = New System.Drawing.Size(339, 34)
        Me.DeleteAllDestinationToolStripMenuItem.Text = "Delete all destination fields"
        '
        'AlleFelderEintragenToolStripMenuItem
        '
        Me.AlleFelderEintragenToolStripMenuItem.Name = "AlleFelderEintragenToolStripMenuItem"
        Me.AlleFelderEintragenToolStripMenuItem.Size = New System.Drawing.Size(339, 34)
        Me.AlleFelderEintragenToolStripMenuItem.Text = "Activate all destination fields"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FieldListToolStripMenuItem, Me.SQLOptionToolStripMenuItem, Me.SAPOptionsToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(92, 29)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'FieldListToolStripMenuItem
        '
        Me.FieldListToolStripMenuItem.Name = "FieldListToolStripMenuItem"
        Me.FieldListToolStripMenuItem.Size = New System.Drawing.Size(215, 34)
        Me.FieldListToolStripMenuItem.Text = "Field List"
        '
        'SQLOptionToolStripMenuItem
        '
        Me.SQLOptionToolStripMenuItem.Name = "SQLOptionToolStripMenuItem"
        Me.SQLOptionToolStripMenuItem.Size = New System.Drawing.Size(215, 34)
        Me.SQLOptionToolStripMenuItem.Text = "SQL Options"
        '
        'SAPOptionsToolStripMenuItem
        '
        Me.SAPOptionsToolStripMenuItem.Name = "SAPOptionsToolStripMenuItem"
        Me.SAPOptionsToolStripMenuItem.Size = New System.Drawing.Size(215, 34)
        Me.SAPOptionsToolStripMenuItem.Text = "SAP Options"
        '
        'CheckBoxActive
        '
        Me.CheckBoxActive.AutoSize = True
        Me.CheckBoxActive.Location = New System.Drawing.Point(18, 42)
        Me.CheckBoxActive.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBoxActive.Name = "CheckBoxActive"
        Me.CheckBoxActive.Size = New System.Drawing.Size(78, 24)
        Me.CheckBoxActive.TabIndex = 1
        Me.CheckBoxActive.Text = "Active"
        Me.CheckBoxActive.UseVisualStyleBackColor = True
        '
        'LabelCommandline
        '
        Me.LabelCommandline.AutoSize = True
        Me.LabelCommandline.Location = New System.Drawing.Point(380, 48)
        Me.LabelCommandline.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCommandline.Name = "LabelCommandline"
        Me.LabelCommandline.Size = New System.Drawing.Size(176, 20)
        Me.LabelCommandline.TabIndex = 2
        Me.LabelCommandline.Text = "Call from command line:"
        Me.LabelCommandline.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCommandline
        '
        Me.TextBoxCommandline.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxCommandline.Location = New System.Drawing.Point(562, 42)
        Me.TextBoxCommandline.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxCommandline.Name = "TextBoxCommandline"
        Me.TextBoxCommandline.ReadOnly = True
        Me.TextBoxCommandline.Size = New System.Drawing.Size(325, 26)
        Me.TextBoxCommandline.TabIndex = 3
        Me.TextBoxCommandline.Text = "t3copy.exe"
        '
        'LabelLinkName
        '
        Me.LabelLinkName.AutoSize = True
        Me.LabelLinkName.Location = New System.Drawing.Point(24, 23)
        Me.LabelLinkName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelLinkName.Name = "LabelLinkName"
        Me.LabelLinkName.Size = New System.Drawing.Size(88, 20)
        Me.LabelLinkName.TabIndex = 4
        Me.LabelLinkName.Text = "Link Name:"
        '
        'LabelSourceTable
        '
        Me.LabelSourceTable.AutoSize = True
        Me.LabelSourceTable.Location = New System.Drawing.Point(4, 63)
        Me.LabelSourceTable.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSourceTable.Name = "LabelSourceTable"
        Me.LabelSourceTable.Size = New System.Drawing.Size(107, 20)
        Me.LabelSourceTable.TabIndex = 5
        Me.LabelSourceTable.Text = "Source Table:"
        '
        'TextBoxLinkName
        '
        Me.TextBoxLinkName.Location = New System.Drawing.Point(129, 18)
        Me.TextBoxLinkName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxLinkName.Name = "TextBoxLinkName"
        Me.TextBoxLinkName.ReadOnly = True
        Me.TextBoxLinkName.Size = New System.Drawing.Size(310, 26)
        Me.TextBoxLinkName.TabIndex = 6
        '
        'TextBoxSourceTable
        '
        Me.TextBoxSourceTable.Location = New System.Drawing.Point(129, 57)
        Me.TextBoxSourceTable.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxSourceTable.Name = "TextBoxSourceTable"
        Me.TextBoxSourceTable.ReadOnly = True
        Me.TextBoxSourceTable.Size = New System.Drawing.Size(310, 26)
        Me.TextBoxSourceTable.TabIndex = 7
        '
        'LabelDestinationTable
        '
        Me.LabelDestinationTable.AutoSize = True
        Me.LabelDestinationTable.Location = New System.Drawing.Point(-6, 138)
        Me.LabelDestinationTable.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDestinationTable.Name = "LabelDestinationTable"
        Me.LabelDestinationTable.Size = New System.Drawing.Size(137, 20)
        Me.LabelDestinationTable.TabIndex = 8
        Me.LabelDestinationTable.Text = "Destination Table:"
        '
        'TextBoxDestinationTable
        '
        Me.TextBoxDestinationTable.Location = New System.Drawing.Point(129, 135)
        Me.TextBoxDestinationTable.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxDestinationTable.Name = "TextBoxDestinationTable"
        Me.TextBoxDestinationTable.Size = New System.Drawing.Size(310, 26)
        Me.TextBoxDestinationTable.TabIndex = 9
        '
        'TextBoxDestinationODBC
        '
        Me.TextBoxDestinationODBC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDestinationODBC.Location = New System.Drawing.Point(129, 180)
        Me.TextBoxDestinationODBC.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxDestinationODBC.Name = "TextBoxDestinationODBC"
        Me.TextBoxDestinationODBC.Size = New System.Drawing.Size(718, 26)
        Me.TextBoxDestinationODBC.TabIndex = 13
        '
        'ButtonDestODBC
        '
        Me.ButtonDestODBC.Location = New System.Drawing.Point(9, 178)
        Me.ButtonDestODBC.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonDestODBC.Name = "ButtonDestODBC"
        Me.ButtonDestODBC.Size = New System.Drawing.Size(111, 31)
        Me.ButtonDestODBC.TabIndex = 14
        Me.ButtonDestODBC.Text = "Dest. ODBC"
        Me.ButtonDestODBC.UseVisualStyleBackColor = True
        '
        'TabControlOverview
        '
        Me.TabControlOverview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlOverview.Controls.Add(Me.TabPageFieldList)
        Me.TabControlOverview.Controls.Add(Me.TabPageSQLOptions)
        Me.TabControlOverview.Controls.Add(Me.TabPageSAPOptions)
        Me.TabControlOverview.Location = New System.Drawing.Point(18, 86)
        Me.TabControlOverview.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabControlOverview.Name = "TabControlOverview"
        Me.TabControlOverview.SelectedIndex = 0
        Me.TabControlOverview.Size = New System.Drawing.Size(921, 505)
        Me.TabControlOverview.TabIndex = 15
        '
        'TabPageFieldList
        '
        Me.TabPageFieldList.Controls.Add(Me.DataGridView1)
        Me.TabPageFieldList.Location = New System.Drawing.Point(4, 29)
        Me.TabPageFieldList.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageFieldList.Name = "TabPageFieldList"
        Me.TabPageFieldList.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageFieldList.Size = New System.Drawing.Size(913, 472)
        Me.TabPageFieldList.TabIndex = 0
        Me.TabPageFieldList.Text = "Field List"
        Me.TabPageFieldList.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColName, Me.DestinationField, Me.SourceField, Me.iskey, Me.Length, Me.Type, Me.SendDefault})
        Me.DataGridView1.Location = New System.Drawing.Point(4, 5)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 62
        Me.DataGridView1.Size = New System.Drawing.Size(968, 535)
        Me.DataGridView1.TabIndex = 0
        '
        'ColName
        '
        Me.ColName.Frozen = True
        Me.ColName.HeaderText = "Name"
        Me.ColName.MinimumWidth = 8
        Me.ColName.Name = "ColName"
        Me.ColName.ReadOnly = True
        Me.ColName.Width = 150
        '
        'DestinationField
        '
        Me.DestinationField.Frozen = True
        Me.DestinationField.HeaderText = "Destination Field"
        Me.DestinationField.MinimumWidth = 8
        Me.DestinationField.Name = "DestinationField"
        Me.DestinationField.Width = 150
        '
        'SourceField
        '
        Me.SourceField.Frozen = True
        Me.SourceField.HeaderText = "Source Field"
        Me.SourceField.MinimumWidth = 8
        Me.SourceField.Name = "SourceField"
        Me.SourceField.ReadOnly = True
        Me.SourceField.Width = 150
        '
        'iskey
        '
        Me.iskey.Frozen = True
        Me.iskey.HeaderText = "Key"
        Me.iskey.MinimumWidth = 8
        Me.iskey.Name = "iskey"
        Me.iskey.Width = 150
        '
        'Length
        '
        Me.Length.Frozen = True
        Me.Length.HeaderText = "Length"
        Me.Length.MinimumWidth = 8
        Me.Length.Name = "Length"
        Me.Length.Width = 150
        '
        'Type
        '
        Me.Type.Frozen = True
        Me.Type.HeaderText = "Type"
        Me.Type.MinimumWidth = 8
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        Me.Type.Width = 150
        '
        'SendDefault
        '
        Me.SendDefault.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SendDefault.Frozen = True
        Me.SendDefault.HeaderText = "Send Initial"
        Me.SendDefault.MinimumWidth = 8
        Me.SendDefault.Name = "SendDefault"
        Me.SendDefault.Width = 150
        '
        'TabPageSQLOptions
        '
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox12)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox11)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox10)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox9)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox8)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox13)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox7)
        Me.TabPageSQLOptions.Controls.Add(Me.LabelUpdateMode)
        Me.TabPageSQLOptions.Controls.Add(Me.ComboBoxUpdateMode)
        Me.TabPageSQLOptions.Controls.Add(Me.CheckBoxCheckUpdate)
        Me.TabPageSQLOptions.Controls.Add(Me.ButtonCreateSQL)
        Me.TabPageSQLOptions.Controls.Add(Me.ButtonDeleteBefore)
        Me.TabPageSQLOptions.Controls.Add(Me.ButtonShowTableContent)
        Me.TabPageSQLOptions.Controls.Add(Me.TextBoxSQLafter)
        Me.TabPageSQLOptions.Controls.Add(Me.TextBoxSQLbefore)
        Me.TabPageSQLOptions.Controls.Add(Me.LabelSQLafter)
        Me.TabPageSQLOptions.Controls.Add(Me.LabelSQLbefore)
        Me.TabPageSQLOptions.Controls.Add(Me.CheckBoxTransactional)
        Me.TabPageSQLOptions.Controls.Add(Me.TextBoxDestinationTable)
        Me.TabPageSQLOptions.Controls.Add(Me.LabelLinkName)
        Me.TabPageSQLOptions.Controls.Add(Me.LabelSourceTable)
        Me.TabPageSQLOptions.Controls.Add(Me.ButtonDestODBC)
        Me.TabPageSQLOptions.Controls.Add(Me.TextBoxLinkName)
        Me.TabPageSQLOptions.Controls.Add(Me.TextBoxDestinationODBC)
        Me.TabPageSQLOptions.Controls.Add(Me.TextBoxSourceTable)
        Me.TabPageSQLOptions.Controls.Add(Me.LabelDestinationTable)
        Me.TabPageSQLOptions.Location = New System.Drawing.Point(4, 29)
        Me.TabPageSQLOptions.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageSQLOptions.Name = "TabPageSQLOptions"
        Me.TabPageSQLOptions.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageSQLOptions.Size = New System.Drawing.Size(913, 472)
        Me.TabPageSQLOptions.TabIndex = 1
        Me.TabPageSQLOptions.Text = "SQL Options"
        Me.TabPageSQLOptions.UseVisualStyleBackColor = True
        '
        'PictureBox12
        '
        Me.PictureBox12.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox12.Image = My.Resources.Resources.helpk
        Me.PictureBox12.Location = New System.Drawing.Point(530, 414)
        Me.PictureBox12.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox12.TabIndex = 49
        Me.PictureBox12.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox11.Image = My.Resources.Resources.helpk
        Me.PictureBox11.Location = New System.Drawing.Point(12, 371)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox11.TabIndex = 48
        Me.PictureBox11.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox10.Image = My.Resources.Resources.helpk
        Me.PictureBox10.Location = New System.Drawing.Point(12, 242)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox10.TabIndex = 47
        Me.PictureBox10.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox9.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox9.Image = My.Resources.Resources.helpk
        Me.PictureBox9.Location = New System.Drawing.Point(866, 320)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox9.TabIndex = 46
        Me.PictureBox9.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox8.Image = My.Resources.Resources.helpk
        Me.PictureBox8.Location = New System.Drawing.Point(794, 245)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 45
        Me.PictureBox8.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox13.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox13.Image = My.Resources.Resources.helpk
        Me.PictureBox13.Location = New System.Drawing.Point(866, 178)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox13.TabIndex = 44
        Me.PictureBox13.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox7.Image = My.Resources.Resources.helpk
        Me.PictureBox7.Location = New System.Drawing.Point(664, 137)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 39
        Me.PictureBox7.TabStop = False
        '
        'LabelUpdateMode
        '
        Me.LabelUpdateMode.AutoSize = True
        Me.LabelUpdateMode.Location = New System.Drawing.Point(8, 420)
        Me.LabelUpdateMode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelUpdateMode.Name = "LabelUpdateMode"
        Me.LabelUpdateMode.Size = New System.Drawing.Size(106, 20)
        Me.LabelUpdateMode.TabIndex = 20
        Me.LabelUpdateMode.Text = "Update Mode"
        '
        'ComboBoxUpdateMode
        '
        Me.ComboBoxUpdateMode.FormattingEnabled = True
        Me.ComboBoxUpdateMode.Location = New System.Drawing.Point(129, 415)
        Me.ComboBoxUpdateMode.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ComboBoxUpdateMode.Name = "ComboBoxUpdateMode"
        Me.ComboBoxUpdateMode.Size = New System.Drawing.Size(393, 28)
        Me.ComboBoxUpdateMode.TabIndex = 19
        '
        'CheckBoxCheckUpdate
        '
        Me.CheckBoxCheckUpdate.AutoSize = True
        Me.CheckBoxCheckUpdate.Location = New System.Drawing.Point(57, 372)
        Me.CheckBoxCheckUpdate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBoxCheckUpdate.Name = "CheckBoxCheckUpdate"
        Me.CheckBoxCheckUpdate.Size = New System.Drawing.Size(431, 24)
        Me.CheckBoxCheckUpdate.TabIndex = 18
        Me.CheckBoxCheckUpdate.Text = "Decide if to insert or update, reading table with key fields"
        Me.CheckBoxCheckUpdate.UseVisualStyleBackColor = True
        '
        'ButtonCreateSQL
        '
        Me.ButtonCreateSQL.Location = New System.Drawing.Point(471, 134)
        Me.ButtonCreateSQL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonCreateSQL.Name = "ButtonCreateSQL"
        Me.ButtonCreateSQL.Size = New System.Drawing.Size(184, 35)
        Me.ButtonCreateSQL.TabIndex = 17
        Me.ButtonCreateSQL.Text = "Create table"
        Me.ButtonCreateSQL.UseVisualStyleBackColor = True
        '
        'ButtonDeleteBefore
        '
        Me.ButtonDeleteBefore.Location = New System.Drawing.Point(472, 245)
        Me.ButtonDeleteBefore.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonDeleteBefore.Name = "ButtonDeleteBefore"
        Me.ButtonDeleteBefore.Size = New System.Drawing.Size(315, 32)
        Me.ButtonDeleteBefore.TabIndex = 16
        Me.ButtonDeleteBefore.Text = "delete table content before insert"
        Me.ButtonDeleteBefore.UseVisualStyleBackColor = True
        '
        'ButtonShowTableContent
        '
        Me.ButtonShowTableContent.Location = New System.Drawing.Point(472, 132)
        Me.ButtonShowTableContent.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonShowTableContent.Name = "ButtonShowTableContent"
        Me.ButtonShowTableContent.Size = New System.Drawing.Size(184, 35)
        Me.ButtonShowTableContent.TabIndex = 15
        Me.ButtonShowTableContent.Text = "Zeige Inhalt"
        Me.ButtonShowTableContent.UseVisualStyleBackColor = True
        '
        'TextBoxSQLafter
        '
        Me.TextBoxSQLafter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSQLafter.Location = New System.Drawing.Point(129, 320)
        Me.TextBoxSQLafter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxSQLafter.Name = "TextBoxSQLafter"
        Me.TextBoxSQLafter.Size = New System.Drawing.Size(718, 26)
        Me.TextBoxSQLafter.TabIndex = 4
        '
        'TextBoxSQLbefore
        '
        Me.TextBoxSQLbefore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSQLbefore.Location = New System.Drawing.Point(129, 280)
        Me.TextBoxSQLbefore.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxSQLbefore.Name = "TextBoxSQLbefore"
        Me.TextBoxSQLbefore.Size = New System.Drawing.Size(718, 26)
        Me.TextBoxSQLbefore.TabIndex = 3
        '
        'LabelSQLafter
        '
        Me.LabelSQLafter.AutoSize = True
        Me.LabelSQLafter.Location = New System.Drawing.Point(24, 320)
        Me.LabelSQLafter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSQLafter.Name = "LabelSQLafter"
        Me.LabelSQLafter.Size = New System.Drawing.Size(78, 20)
        Me.LabelSQLafter.TabIndex = 2
        Me.LabelSQLafter.Text = "SQL after"
        '
        'LabelSQLbefore
        '
        Me.LabelSQLbefore.AutoSize = True
        Me.LabelSQLbefore.Location = New System.Drawing.Point(24, 285)
        Me.LabelSQLbefore.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSQLbefore.Name = "LabelSQLbefore"
        Me.LabelSQLbefore.Size = New System.Drawing.Size(91, 20)
        Me.LabelSQLbefore.TabIndex = 1
        Me.LabelSQLbefore.Text = "SQL before"
        '
        'CheckBoxTransactional
        '
        Me.CheckBoxTransactional.AutoSize = True
        Me.CheckBoxTransactional.Location = New System.Drawing.Point(57, 245)
        Me.CheckBoxTransactional.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBoxTransactional.Name = "CheckBoxTransactional"
        Me.CheckBoxTransactional.Size = New System.Drawing.Size(263, 24)
        Me.CheckBoxTransactional.TabIndex = 0
        Me.CheckBoxTransactional.Text = "Transactional (Commit/Rollback)"
        Me.CheckBoxTransactional.UseVisualStyleBackColor = True
        '
        'TabPageSAPOptions
        '
        Me.TabPageSAPOptions.Controls.Add(Me.PictureBox17)
        Me.TabPageSAPOptions.Controls.Add(Me.PictureBox16)
        Me.TabPageSAPOptions.Controls.Add(Me.PictureBox15)
        Me.TabPageSAPOptions.Controls.Add(Me.PictureBox14)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelMaxRecords0)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelMaxRecords)
        Me.TabPageSAPOptions.Controls.Add(Me.TextBoxMaxRecords)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelSystem)
        Me.TabPageSAPOptions.Controls.Add(Me.ComboBoxSystem)
        Me.TabPageSAPOptions.Controls.Add(Me.Button4)
        Me.TabPageSAPOptions.Controls.Add(Me.TextBoxSAPFilter)
        Me.TabPageSAPOptions.Controls.Add(Me.TextBoxRFCfunctionmodule)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelFilter)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelRFCFunctionModule)
        Me.TabPageSAPOptions.Location = New System.Drawing.Point(4, 29)
        Me.TabPageSAPOptions.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageSAPOptions.Name = "TabPageSAPOptions"
        Me.TabPageSAPOptions.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageSAPOptions.Size = New System.Drawing.Size(913, 472)
        Me.TabPageSAPOptions.TabIndex = 2
        Me.TabPageSAPOptions.Text = "SAP Options"
        Me.TabPageSAPOptions.UseVisualStyleBackColor = True
        '
        'PictureBox17
        '
        Me.PictureBox17.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox17.Image = My.Resources.Resources.helpk
        Me.PictureBox17.Location = New System.Drawing.Point(9, 242)
        Me.PictureBox17.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox17.TabIndex = 42
        Me.PictureBox17.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox16.Image = My.Resources.Resources.helpk
        Me.PictureBox16.Location = New System.Drawing.Point(9, 162)
        Me.PictureBox16.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox16.TabIndex = 41
        Me.PictureBox16.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox15.Image = My.Resources.Resources.helpk
        Me.PictureBox15.Location = New System.Drawing.Point(9, 77)
        Me.PictureBox15.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox15.TabIndex = 40
        Me.PictureBox15.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox14.Image = My.Resources.Resources.helpk
        Me.PictureBox14.Location = New System.Drawing.Point(610, 32)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox14.TabIndex = 39
        Me.PictureBox14.TabStop = False
        '
        'LabelMaxRecords0
        '
        Me.LabelMaxRecords0.AutoSize = True
        Me.LabelMaxRecords0.Location = New System.Drawing.Point(236, 248)
        Me.LabelMaxRecords0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelMaxRecords0.Name = "LabelMaxRecords0"
        Me.LabelMaxRecords0.Size = New System.Drawing.Size(146, 20)
        Me.LabelMaxRecords0.TabIndex = 29
        Me.LabelMaxRecords0.Text = "LabelMaxRecords0"
        '
        'LabelMaxRecords
        '
        Me.LabelMaxRecords.AutoSize = True
        Me.LabelMaxRecords.Location = New System.Drawing.Point(44, 248)
        Me.LabelMaxRecords.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelMaxRecords.MaximumSize = New System.Drawing.Size(105, 0)
        Me.LabelMaxRecords.Name = "LabelMaxRecords"
        Me.LabelMaxRecords.Size = New System.Drawing.Size(80, 40)
        Me.LabelMaxRecords.TabIndex = 28
        Me.LabelMaxRecords.Text = "Maximum Records"
        '
        'TextBoxMaxRecords
        '
        Me.TextBoxMaxRecords.Location = New System.Drawing.Point(136, 242)
        Me.TextBoxMaxRecords.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxMaxRecords.Name = "TextBoxMaxRecords"
        Me.TextBoxMaxRecords.Size = New System.Drawing.Size(84, 26)
        Me.TextBoxMaxRecords.TabIndex = 27
        '
        'LabelSystem
        '
        Me.LabelSystem.AutoSize = True
        Me.LabelSystem.Location = New System.Drawing.Point(44, 165)
        Me.LabelSystem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSystem.Name = "LabelSystem"
        Me.LabelSystem.Size = New System.Drawing.Size(66, 20)
        Me.LabelSystem.TabIndex = 26
        Me.LabelSystem.Text = "System:"
        '
        'ComboBoxSystem
        '
        Me.ComboBoxSystem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxSystem.FormattingEnabled = True
        Me.ComboBoxSystem.Location = New System.Drawing.Point(136, 160)
        Me.ComboBoxSystem.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ComboBoxSystem.Name = "ComboBoxSystem"
        Me.ComboBoxSystem.Size = New System.Drawing.Size(517, 28)
        Me.ComboBoxSystem.TabIndex = 25
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Location = New System.Drawing.Point(664, 77)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(39, 31)
        Me.Button4.TabIndex = 24
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TextBoxSAPFilter
        '
        Me.TextBoxSAPFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSAPFilter.Location = New System.Drawing.Point(136, 77)
        Me.TextBoxSAPFilter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxSAPFilter.Name = "TextBoxSAPFilter"
        Me.TextBoxSAPFilter.Size = New System.Drawing.Size(517, 26)
        Me.TextBoxSAPFilter.TabIndex = 23
        '
        'TextBoxRFCfunctionmodule
        '
        Me.TextBoxRFCfunctionmodule.Location = New System.Drawing.Point(231, 32)
        Me.TextBoxRFCfunctionmodule.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxRFCfunctionmodule.Name = "TextBoxRFCfunctionmodule"
        Me.TextBoxRFCfunctionmodule.Size = New System.Drawing.Size(362, 26)
        Me.TextBoxRFCfunctionmodule.TabIndex = 22
        Me.TextBoxRFCfunctionmodule.Text = "RFC_READ_TABLE"
        '
        'LabelFilter
        '
        Me.LabelFilter.AutoSize = True
        Me.LabelFilter.Location = New System.Drawing.Point(44, 82)
        Me.LabelFilter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelFilter.Name = "LabelFilter"
        Me.LabelFilter.Size = New System.Drawing.Size(48, 20)
        Me.LabelFilter.TabIndex = 21
        Me.LabelFilter.Text = "Filter:"
        '
        'LabelRFCFunctionModule
        '
        Me.LabelRFCFunctionModule.AutoSize = True
        Me.LabelRFCFunctionModule.Location = New System.Drawing.Point(44, 37)
        Me.LabelRFCFunctionModule.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelRFCFunctionModule.Name = "LabelRFCFunctionModule"
        Me.LabelRFCFunctionModule.Size = New System.Drawing.Size(163, 20)
        Me.LabelRFCFunctionModule.TabIndex = 20
        Me.LabelRFCFunctionModule.Text = "RFC function module:"
        '
        'PictureBox6
        '
        Me.PictureBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox6.Image = My.Resources.Resources.helpk
        Me.PictureBox6.Location = New System.Drawing.Point(84, 603)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 43
        Me.PictureBox6.TabStop = False
        '
        'TextBoxAnzahlFields
        '
        Me.TextBoxAnzahlFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxAnzahlFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxAnzahlFields.Location = New System.Drawing.Point(18, 603)
        Me.TextBoxAnzahlFields.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxAnzahlFields.Name = "TextBoxAnzahlFields"
        Me.TextBoxAnzahlFields.Size = New System.Drawing.Size(61, 26)
        Me.TextBoxAnzahlFields.TabIndex = 16
        '
        'LabelHint
        '
        Me.LabelHint.AutoSize = True
        Me.LabelHint.Location = New System.Drawing.Point(102, 815)
        Me.LabelHint.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelHint.Name = "LabelHint"
        Me.LabelHint.Size = New System.Drawing.Size(0, 20)
        Me.LabelHint.TabIndex = 17
        '
        'ButtonQuit
        '
        Me.ButtonQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonQuit.Location = New System.Drawing.Point(465, 600)
        Me.ButtonQuit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonQuit.Name = "ButtonQuit"
        Me.ButtonQuit.Size = New System.Drawing.Size(240, 35)
        Me.ButtonQuit.TabIndex = 18
        Me.ButtonQuit.Text = "Quit without saving"
        Me.ButtonQuit.UseVisualStyleBackColor = True
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRefresh.Location = New System.Drawing.Point(230, 600)
        Me.ButtonRefresh.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(130, 35)
        Me.ButtonRefresh.TabIndex = 19
        Me.ButtonRefresh.Text = "Refresh"
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'ButtonSaveandQuit
        '
        Me.ButtonSaveandQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSaveandQuit.Location = New System.Drawing.Point(714, 600)
        Me.ButtonSaveandQuit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonSaveandQuit.Name = "ButtonSaveandQuit"
        Me.ButtonSaveandQuit.Size = New System.Drawing.Size(219, 35)
        Me.ButtonSaveandQuit.TabIndex = 20
        Me.ButtonSaveandQuit.Text = "Save and quit"
        Me.ButtonSaveandQuit.UseVisualStyleBackColor = True
        '
        'ButtonApply
        '
        Me.ButtonApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonApply.Location = New System.Drawing.Point(364, 600)
        Me.ButtonApply.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(94, 35)
        Me.ButtonApply.TabIndex = 21
        Me.ButtonApply.Text = "Apply"
        Me.ButtonApply.UseVisualStyleBackColor = True
        '
        'ButtonScheduleJob
        '
        Me.ButtonScheduleJob.Location = New System.Drawing.Point(417, 75)
        Me.ButtonScheduleJob.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonScheduleJob.Name = "ButtonScheduleJob"
        Me.ButtonScheduleJob.Size = New System.Drawing.Size(136, 35)
        Me.ButtonScheduleJob.TabIndex = 22
        Me.ButtonScheduleJob.Text = "Schedule Task"
        Me.ButtonScheduleJob.UseVisualStyleBackColor = True
        '
        'btnCreateLink
        '
        Me.btnCreateLink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateLink.Location = New System.Drawing.Point(562, 75)
        Me.btnCreateLink.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnCreateLink.Name = "btnCreateLink"
        Me.btnCreateLink.Size = New System.Drawing.Size(327, 35)
        Me.btnCreateLink.TabIndex = 23
        Me.btnCreateLink.Text = "Link als Verknüpfung erstellen"
        Me.btnCreateLink.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox1.Image = My.Resources.Resources.helpk
        Me.PictureBox1.Location = New System.Drawing.Point(897, 6)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 38
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox2.Image = My.Resources.Resources.helpk
        Me.PictureBox2.Location = New System.Drawing.Point(111, 37)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 39
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox3.Image = My.Resources.Resources.helpk
        Me.PictureBox3.Location = New System.Drawing.Point(380, 77)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 40
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox4.Image = My.Resources.Resources.helpk
        Me.PictureBox4.Location = New System.Drawing.Point(898, 77)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 41
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox5.Image = My.Resources.Resources.helpk
        Me.PictureBox5.Location = New System.Drawing.Point(898, 42)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 42
        Me.PictureBox5.TabStop = False
        '
        'FormStructure
        '
        Me.AcceptButton = Me.ButtonApply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonQuit
        Me.ClientSize = New System.Drawing.Size(950, 646)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnCreateLink)
        Me.Controls.Add(Me.ButtonScheduleJob)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.ButtonSaveandQuit)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.CheckBoxActive)
        Me.Controls.Add(Me.ButtonQuit)
        Me.Controls.Add(Me.LabelCommandline)
        Me.Controls.Add(Me.LabelHint)
        Me.Controls.Add(Me.TextBoxCommandline)
        Me.Controls.Add(Me.TextBoxAnzahlFields)
        Me.Controls.Add(Me.TabControlOverview)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FormStructure"
        Me.Text = "Structure of the table"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControlOverview.ResumeLayout(False)
        Me.TabPageFieldList.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageSQLOptions.ResumeLayout(False)
        Me.TabPageSQLOptions.PerformLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageSAPOptions.ResumeLayout(False)
        Me.TabPageSAPOptions.PerformLayout()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FieldsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteAllDestinationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FieldListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SQLOptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SAPOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxActive As System.Windows.Forms.CheckBox
    Friend WithEvents LabelCommandline As System.Windows.Forms.Label
    Friend WithEvents TextBoxCommandline As System.Windows.Forms.TextBox
    Friend WithEvents LabelLinkName As System.Windows.Forms.Label
    Friend WithEvents LabelSourceTable As System.Windows.Forms.Label
    Friend WithEvents TextBoxLinkName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSourceTable As System.Windows.Forms.TextBox
    Friend WithEvents LabelDestinationTable As System.Windows.Forms.Label
    Friend WithEvents TextBoxDestinationTable As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDestinationODBC As System.Windows.Forms.TextBox
    Friend WithEvents ButtonDestODBC As System.Windows.Forms.Button
    Friend WithEvents TabControlOverview As System.Windows.Forms.TabControl
    Friend WithEvents TabPageFieldList As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSQLOptions As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBoxSQLafter As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSQLbefore As System.Windows.Forms.TextBox
    Friend WithEvents LabelSQLafter As System.Windows.Forms.Label
    Friend WithEvents LabelSQLbefore As System.Windows.Forms.Label
    Friend WithEvents CheckBoxTransactional As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxAnzahlFields As System.Windows.Forms.TextBox
    Friend WithEvents LabelHint As System.Windows.Forms.Label
    Friend WithEvents ButtonQuit As System.Windows.Forms.Button
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents ColumnName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPageSAPOptions As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxSAPFilter As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRFCfunctionmodule As System.Windows.Forms.TextBox
    Friend WithEvents LabelFilter As System.Windows.Forms.Label
    Friend WithEvents LabelRFCFunctionModule As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveandQuit As System.Windows.Forms.Button
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents ButtonShowTableContent As System.Windows.Forms.Button
    Friend WithEvents ButtonScheduleJob As System.Windows.Forms.Button
    Friend WithEvents btnCreateLink As System.Windows.Forms.Button
    Friend WithEvents SaveShortCut As System.Windows.Forms.SaveFileDialog
    Friend WithEvents AlleFelderEintragenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteBefore As System.Windows.Forms.Button
    Friend WithEvents ButtonCreateSQL As System.Windows.Forms.Button
    Friend WithEvents LabelSystem As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSystem As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxCheckUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents ColName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DestinationField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iskey As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Length As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SendDefault As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents LabelUpdateMode As System.Windows.Forms.Label
    Friend WithEvents ComboBoxUpdateMode As System.Windows.Forms.ComboBox
    Friend WithEvents LabelMaxRecords0 As System.Windows.Forms.Label
    Friend WithEvents LabelMaxRecords As System.Windows.Forms.Label
    Friend WithEvents TextBoxMaxRecords As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
End Class
