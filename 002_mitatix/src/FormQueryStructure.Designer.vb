<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormQueryStructure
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormQueryStructure))
        Me.TextBoxSQLafter = New System.Windows.Forms.TextBox()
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
        Me.btnShowContent = New System.Windows.Forms.Button()
        Me.TabPageSAPOptions = New System.Windows.Forms.TabPage()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.LabelSystem = New System.Windows.Forms.Label()
        Me.ComboBoxSystem = New System.Windows.Forms.ComboBox()
        Me.LabelSAPFilter = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.ColumnSelname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSign = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnOperator = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnLow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnHigh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextBoxDBACC = New System.Windows.Forms.TextBox()
        Me.LabelDBACC = New System.Windows.Forms.Label()
        Me.TextBoxVariant = New System.Windows.Forms.TextBox()
        Me.LabelVariant = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TextBoxRFCfunctionmodule = New System.Windows.Forms.TextBox()
        Me.LabelRFCFunctionModule = New System.Windows.Forms.Label()
        Me.TabPageSQLOptions = New System.Windows.Forms.TabPage()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.CheckBoxCheckUpdate = New System.Windows.Forms.CheckBox()
        Me.ButtonCreateTable = New System.Windows.Forms.Button()
        Me.btnDeleteFrom = New System.Windows.Forms.Button()
        Me.TextBoxSQLbefore = New System.Windows.Forms.TextBox()
        Me.LabelSQLafter = New System.Windows.Forms.Label()
        Me.LabelSQLbefore = New System.Windows.Forms.Label()
        Me.CheckBoxTransactional = New System.Windows.Forms.CheckBox()
        Me.TextBoxDestinationTable = New System.Windows.Forms.TextBox()
        Me.LabelLinkName = New System.Windows.Forms.Label()
        Me.LabelSourceTable = New System.Windows.Forms.Label()
        Me.ButtonDestODBC = New System.Windows.Forms.Button()
        Me.TextBoxLinkName = New System.Windows.Forms.TextBox()
        Me.TextBoxDestinationODBC = New System.Windows.Forms.TextBox()
        Me.TextBoxSourceTable = New System.Windows.Forms.TextBox()
        Me.LabelDestinationODBC = New System.Windows.Forms.Label()
        Me.LabelDestinationTable = New System.Windows.Forms.Label()
        Me.ButtonScheduleJob = New System.Windows.Forms.Button()
        Me.ButtonApply = New System.Windows.Forms.Button()
        Me.btnCreateLink = New System.Windows.Forms.Button()
        Me.ButtonSaveandQuit = New System.Windows.Forms.Button()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ButtonQuit = New System.Windows.Forms.Button()
        Me.LabelHint = New System.Windows.Forms.Label()
        Me.CheckBoxActive = New System.Windows.Forms.CheckBox()
        Me.LabelCommandline = New System.Windows.Forms.Label()
        Me.TextBoxCommandline = New System.Windows.Forms.TextBox()
        Me.TabControlOverview = New System.Windows.Forms.TabControl()
        Me.TabPageFieldList = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ColName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DestinationField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SourceField = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsKey = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Length = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SendDefault = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SaveShortCut = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1.SuspendLayout()
        Me.TabPageSAPOptions.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSQLOptions.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlOverview.SuspendLayout()
        Me.TabPageFieldList.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxSQLafter
        '
        Me.TextBoxSQLafter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSQLafter.Location = New System.Drawing.Point(129, 331)
        Me.TextBoxSQLafter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxSQLafter.Name = "TextBoxSQLafter"
        Me.TextBoxSQLafter.Size = New System.Drawing.Size(679, 26)
        Me.TextBoxSQLafter.TabIndex = 4
        '
        'MenuStrip1
        '
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.FieldsToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(955, 33)
        Me.MenuStrip1.TabIndex = 24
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
        'btnShowContent
        '
        Me.btnShowContent.Location = New System.Drawing.Point(354, 148)
        Me.btnShowContent.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnShowContent.Name = "btnShowContent"
        Me.btnShowContent.Size = New System.Drawing.Size(180, 35)
        Me.btnShowContent.TabIndex = 15
        Me.btnShowContent.Text = "Zeige Inhalt"
        Me.btnShowContent.UseVisualStyleBackColor = True
        '
        'TabPageSAPOptions
        '
        Me.TabPageSAPOptions.Controls.Add(Me.PictureBox10)
        Me.TabPageSAPOptions.Controls.Add(Me.PictureBox9)
        Me.TabPageSAPOptions.Controls.Add(Me.PictureBox8)
        Me.TabPageSAPOptions.Controls.Add(Me.PictureBox7)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelSystem)
        Me.TabPageSAPOptions.Controls.Add(Me.ComboBoxSystem)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelSAPFilter)
        Me.TabPageSAPOptions.Controls.Add(Me.DataGridView2)
        Me.TabPageSAPOptions.Controls.Add(Me.TextBoxDBACC)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelDBACC)
        Me.TabPageSAPOptions.Controls.Add(Me.TextBoxVariant)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelVariant)
        Me.TabPageSAPOptions.Controls.Add(Me.Button4)
        Me.TabPageSAPOptions.Controls.Add(Me.TextBoxRFCfunctionmodule)
        Me.TabPageSAPOptions.Controls.Add(Me.LabelRFCFunctionModule)
        Me.TabPageSAPOptions.Location = New System.Drawing.Point(4, 29)
        Me.TabPageSAPOptions.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageSAPOptions.Name = "TabPageSAPOptions"
        Me.TabPageSAPOptions.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageSAPOptions.Size = New System.Drawing.Size(925, 679)
        Me.TabPageSAPOptions.TabIndex = 2
        Me.TabPageSAPOptions.Text = "SAP Options"
        Me.TabPageSAPOptions.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        Me.PictureBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox10.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox10.Image = My.Resources.Resources.helpk
        Me.PictureBox10.Location = New System.Drawing.Point(832, 548)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox10.TabIndex = 41
        Me.PictureBox10.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox9.Image = My.Resources.Resources.helpk
        Me.PictureBox9.Location = New System.Drawing.Point(622, 117)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox9.TabIndex = 40
        Me.PictureBox9.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox8.Image = My.Resources.Resources.helpk
        Me.PictureBox8.Location = New System.Drawing.Point(622, 72)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox8.TabIndex = 39
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox7.Image = My.Resources.Resources.helpk
        Me.PictureBox7.Location = New System.Drawing.Point(622, 28)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 38
        Me.PictureBox7.TabStop = False
        '
        'LabelSystem
        '
        Me.LabelSystem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelSystem.AutoSize = True
        Me.LabelSystem.Location = New System.Drawing.Point(57, 551)
        Me.LabelSystem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSystem.Name = "LabelSystem"
        Me.LabelSystem.Size = New System.Drawing.Size(66, 20)
        Me.LabelSystem.TabIndex = 32
        Me.LabelSystem.Text = "System:"
        '
        'ComboBoxSystem
        '
        Me.ComboBoxSystem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxSystem.FormattingEnabled = True
        Me.ComboBoxSystem.Location = New System.Drawing.Point(150, 546)
        Me.ComboBoxSystem.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ComboBoxSystem.Name = "ComboBoxSystem"
        Me.ComboBoxSystem.Size = New System.Drawing.Size(658, 28)
        Me.ComboBoxSystem.TabIndex = 31
        '
        'LabelSAPFilter
        '
        Me.LabelSAPFilter.AutoSize = True
        Me.LabelSAPFilter.Location = New System.Drawing.Point(57, 118)
        Me.LabelSAPFilter.Name = "LabelSAPFilter"
        Me.LabelSAPFilter.Size = New System.Drawing.Size(48, 20)
        Me.LabelSAPFilter.TabIndex = 30
        Me.LabelSAPFilter.Text = "Filter:"
        '
        'DataGridView2
        '
        Me.DataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnSelname, Me.ColumnSign, Me.ColumnOperator, Me.ColumnLow, Me.ColumnHigh})
        Me.DataGridView2.Location = New System.Drawing.Point(62, 157)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersWidth = 62
        Me.DataGridView2.RowTemplate.Height = 28
        Me.DataGridView2.Size = New System.Drawing.Size(801, 382)
        Me.DataGridView2.TabIndex = 29
        '
        'ColumnSelname
        '
        Me.ColumnSelname.HeaderText = "Selname"
        Me.ColumnSelname.MinimumWidth = 8
        Me.ColumnSelname.Name = "ColumnSelname"
        Me.ColumnSelname.ReadOnly = True
        '
        'ColumnSign
        '
        Me.ColumnSign.HeaderText = "Sign"
        Me.ColumnSign.MinimumWidth = 8
        Me.ColumnSign.Name = "ColumnSign"
        Me.ColumnSign.ReadOnly = True
        '
        'ColumnOperator
        '
        Me.ColumnOperator.HeaderText = "Operator"
        Me.ColumnOperator.MinimumWidth = 8
        Me.ColumnOperator.Name = "ColumnOperator"
        Me.ColumnOperator.ReadOnly = True
        '
        'ColumnLow
        '
        Me.ColumnLow.HeaderText = "Low"
        Me.ColumnLow.MinimumWidth = 8
        Me.ColumnLow.Name = "ColumnLow"
        Me.ColumnLow.ReadOnly = True
        '
        'ColumnHigh
        '
        Me.ColumnHigh.HeaderText = "High"
        Me.ColumnHigh.MinimumWidth = 8
        Me.ColumnHigh.Name = "ColumnHigh"
        Me.ColumnHigh.ReadOnly = True
        '
        'TextBoxDBACC
        '
        Me.TextBoxDBACC.Location = New System.Drawing.Point(458, 72)
        Me.TextBoxDBACC.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxDBACC.Name = "TextBoxDBACC"
        Me.TextBoxDBACC.Size = New System.Drawing.Size(134, 26)
        Me.TextBoxDBACC.TabIndex = 28
        Me.TextBoxDBACC.Visible = False
        '
        'LabelDBACC
        '
        Me.LabelDBACC.AutoSize = True
        Me.LabelDBACC.Location = New System.Drawing.Point(381, 75)
        Me.LabelDBACC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDBACC.Name = "LabelDBACC"
        Me.LabelDBACC.Size = New System.Drawing.Size(69, 20)
        Me.LabelDBACC.TabIndex = 27
        Me.LabelDBACC.Text = "DBACC:"
        Me.LabelDBACC.Visible = False
        '
        'TextBoxVariant
        '
        Me.TextBoxVariant.Location = New System.Drawing.Point(138, 72)
        Me.TextBoxVariant.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxVariant.Name = "TextBoxVariant"
        Me.TextBoxVariant.Size = New System.Drawing.Size(235, 26)
        Me.TextBoxVariant.TabIndex = 26
        '
        'LabelVariant
        '
        Me.LabelVariant.AutoSize = True
        Me.LabelVariant.Location = New System.Drawing.Point(57, 75)
        Me.LabelVariant.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelVariant.Name = "LabelVariant"
        Me.LabelVariant.Size = New System.Drawing.Size(73, 20)
        Me.LabelVariant.TabIndex = 25
        Me.LabelVariant.Text = "Variante:"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(138, 112)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(456, 37)
        Me.Button4.TabIndex = 24
        Me.Button4.Text = "change"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TextBoxRFCfunctionmodule
        '
        Me.TextBoxRFCfunctionmodule.Location = New System.Drawing.Point(230, 29)
        Me.TextBoxRFCfunctionmodule.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxRFCfunctionmodule.Name = "TextBoxRFCfunctionmodule"
        Me.TextBoxRFCfunctionmodule.Size = New System.Drawing.Size(362, 26)
        Me.TextBoxRFCfunctionmodule.TabIndex = 22
        Me.TextBoxRFCfunctionmodule.Text = "RSAQ_REMOTE_QUERY_CALL"
        '
        'LabelRFCFunctionModule
        '
        Me.LabelRFCFunctionModule.AutoSize = True
        Me.LabelRFCFunctionModule.Location = New System.Drawing.Point(57, 35)
        Me.LabelRFCFunctionModule.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelRFCFunctionModule.Name = "LabelRFCFunctionModule"
        Me.LabelRFCFunctionModule.Size = New System.Drawing.Size(163, 20)
        Me.LabelRFCFunctionModule.TabIndex = 20
        Me.LabelRFCFunctionModule.Text = "RFC function module:"
        '
        'TabPageSQLOptions
        '
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox13)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox6)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox5)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox4)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox3)
        Me.TabPageSQLOptions.Controls.Add(Me.PictureBox2)
        Me.TabPageSQLOptions.Controls.Add(Me.CheckBoxCheckUpdate)
        Me.TabPageSQLOptions.Controls.Add(Me.ButtonCreateTable)
        Me.TabPageSQLOptions.Controls.Add(Me.btnDeleteFrom)
        Me.TabPageSQLOptions.Controls.Add(Me.btnShowContent)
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
        Me.TabPageSQLOptions.Controls.Add(Me.LabelDestinationODBC)
        Me.TabPageSQLOptions.Controls.Add(Me.LabelDestinationTable)
        Me.TabPageSQLOptions.Location = New System.Drawing.Point(4, 29)
        Me.TabPageSQLOptions.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageSQLOptions.Name = "TabPageSQLOptions"
        Me.TabPageSQLOptions.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageSQLOptions.Size = New System.Drawing.Size(871, 679)
        Me.TabPageSQLOptions.TabIndex = 1
        Me.TabPageSQLOptions.Text = "SQL Options"
        Me.TabPageSQLOptions.UseVisualStyleBackColor = True
        '
        'PictureBox13
        '
        Me.PictureBox13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox13.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox13.Image = My.Resources.Resources.helpk
        Me.PictureBox13.Location = New System.Drawing.Point(814, 191)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox13.TabIndex = 43
        Me.PictureBox13.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox6.Image = My.Resources.Resources.helpk
        Me.PictureBox6.Location = New System.Drawing.Point(814, 331)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 42
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox5.Image = My.Resources.Resources.helpk
        Me.PictureBox5.Location = New System.Drawing.Point(9, 378)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 41
        Me.PictureBox5.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox4.Image = My.Resources.Resources.helpk
        Me.PictureBox4.Location = New System.Drawing.Point(814, 257)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 40
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox3.Image = My.Resources.Resources.helpk
        Me.PictureBox3.Location = New System.Drawing.Point(9, 254)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 39
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox2.Image = My.Resources.Resources.helpk
        Me.PictureBox2.Location = New System.Drawing.Point(543, 148)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 38
        Me.PictureBox2.TabStop = False
        '
        'CheckBoxCheckUpdate
        '
        Me.CheckBoxCheckUpdate.AutoSize = True
        Me.CheckBoxCheckUpdate.Location = New System.Drawing.Point(57, 383)
        Me.CheckBoxCheckUpdate.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBoxCheckUpdate.Name = "CheckBoxCheckUpdate"
        Me.CheckBoxCheckUpdate.Size = New System.Drawing.Size(431, 24)
        Me.CheckBoxCheckUpdate.TabIndex = 18
        Me.CheckBoxCheckUpdate.Text = "Decide if to insert or update, reading table with key fields"
        Me.CheckBoxCheckUpdate.UseVisualStyleBackColor = True
        '
        'ButtonCreateTable
        '
        Me.ButtonCreateTable.Location = New System.Drawing.Point(354, 148)
        Me.ButtonCreateTable.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonCreateTable.Name = "ButtonCreateTable"
        Me.ButtonCreateTable.Size = New System.Drawing.Size(180, 35)
        Me.ButtonCreateTable.TabIndex = 17
        Me.ButtonCreateTable.Text = "Create table"
        Me.ButtonCreateTable.UseVisualStyleBackColor = True
        '
        'btnDeleteFrom
        '
        Me.btnDeleteFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteFrom.Location = New System.Drawing.Point(514, 255)
        Me.btnDeleteFrom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnDeleteFrom.Name = "btnDeleteFrom"
        Me.btnDeleteFrom.Size = New System.Drawing.Size(296, 31)
        Me.btnDeleteFrom.TabIndex = 16
        Me.btnDeleteFrom.Text = "delete table content before insert"
        Me.btnDeleteFrom.UseVisualStyleBackColor = True
        '
        'TextBoxSQLbefore
        '
        Me.TextBoxSQLbefore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSQLbefore.Location = New System.Drawing.Point(129, 291)
        Me.TextBoxSQLbefore.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxSQLbefore.Name = "TextBoxSQLbefore"
        Me.TextBoxSQLbefore.Size = New System.Drawing.Size(679, 26)
        Me.TextBoxSQLbefore.TabIndex = 3
        '
        'LabelSQLafter
        '
        Me.LabelSQLafter.AutoSize = True
        Me.LabelSQLafter.Location = New System.Drawing.Point(9, 335)
        Me.LabelSQLafter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSQLafter.Name = "LabelSQLafter"
        Me.LabelSQLafter.Size = New System.Drawing.Size(78, 20)
        Me.LabelSQLafter.TabIndex = 2
        Me.LabelSQLafter.Text = "SQL after"
        '
        'LabelSQLbefore
        '
        Me.LabelSQLbefore.AutoSize = True
        Me.LabelSQLbefore.Location = New System.Drawing.Point(9, 295)
        Me.LabelSQLbefore.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSQLbefore.Name = "LabelSQLbefore"
        Me.LabelSQLbefore.Size = New System.Drawing.Size(91, 20)
        Me.LabelSQLbefore.TabIndex = 1
        Me.LabelSQLbefore.Text = "SQL before"
        '
        'CheckBoxTransactional
        '
        Me.CheckBoxTransactional.AutoSize = True
        Me.CheckBoxTransactional.Location = New System.Drawing.Point(57, 255)
        Me.CheckBoxTransactional.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBoxTransactional.Name = "CheckBoxTransactional"
        Me.CheckBoxTransactional.Size = New System.Drawing.Size(263, 24)
        Me.CheckBoxTransactional.TabIndex = 0
        Me.CheckBoxTransactional.Text = "Transactional (Commit/Rollback)"
        Me.CheckBoxTransactional.UseVisualStyleBackColor = True
        '
        'TextBoxDestinationTable
        '
        Me.TextBoxDestinationTable.Location = New System.Drawing.Point(130, 148)
        Me.TextBoxDestinationTable.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxDestinationTable.Name = "TextBoxDestinationTable"
        Me.TextBoxDestinationTable.Size = New System.Drawing.Size(212, 26)
        Me.TextBoxDestinationTable.TabIndex = 9
        '
        'LabelLinkName
        '
        Me.LabelLinkName.AutoSize = True
        Me.LabelLinkName.Location = New System.Drawing.Point(9, 23)
        Me.LabelLinkName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelLinkName.Name = "LabelLinkName"
        Me.LabelLinkName.Size = New System.Drawing.Size(95, 20)
        Me.LabelLinkName.TabIndex = 4
        Me.LabelLinkName.Text = "Queryname:"
        '
        'LabelSourceTable
        '
        Me.LabelSourceTable.AutoSize = True
        Me.LabelSourceTable.Location = New System.Drawing.Point(9, 63)
        Me.LabelSourceTable.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelSourceTable.Name = "LabelSourceTable"
        Me.LabelSourceTable.Size = New System.Drawing.Size(55, 20)
        Me.LabelSourceTable.TabIndex = 5
        Me.LabelSourceTable.Text = "Query:"
        '
        'ButtonDestODBC
        '
        Me.ButtonDestODBC.Location = New System.Drawing.Point(9, 191)
        Me.ButtonDestODBC.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonDestODBC.Name = "ButtonDestODBC"
        Me.ButtonDestODBC.Size = New System.Drawing.Size(111, 31)
        Me.ButtonDestODBC.TabIndex = 14
        Me.ButtonDestODBC.Text = "Dest. ODBC"
        Me.ButtonDestODBC.UseVisualStyleBackColor = True
        '
        'TextBoxLinkName
        '
        Me.TextBoxLinkName.Location = New System.Drawing.Point(129, 18)
        Me.TextBoxLinkName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxLinkName.Name = "TextBoxLinkName"
        Me.TextBoxLinkName.Size = New System.Drawing.Size(198, 26)
        Me.TextBoxLinkName.TabIndex = 6
        '
        'TextBoxDestinationODBC
        '
        Me.TextBoxDestinationODBC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDestinationODBC.Location = New System.Drawing.Point(129, 191)
        Me.TextBoxDestinationODBC.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxDestinationODBC.Name = "TextBoxDestinationODBC"
        Me.TextBoxDestinationODBC.Size = New System.Drawing.Size(679, 26)
        Me.TextBoxDestinationODBC.TabIndex = 13
        '
        'TextBoxSourceTable
        '
        Me.TextBoxSourceTable.Location = New System.Drawing.Point(129, 57)
        Me.TextBoxSourceTable.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxSourceTable.Name = "TextBoxSourceTable"
        Me.TextBoxSourceTable.ReadOnly = True
        Me.TextBoxSourceTable.Size = New System.Drawing.Size(198, 26)
        Me.TextBoxSourceTable.TabIndex = 7
        '
        'LabelDestinationODBC
        '
        Me.LabelDestinationODBC.AutoSize = True
        Me.LabelDestinationODBC.Location = New System.Drawing.Point(22, 195)
        Me.LabelDestinationODBC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDestinationODBC.Name = "LabelDestinationODBC"
        Me.LabelDestinationODBC.Size = New System.Drawing.Size(97, 20)
        Me.LabelDestinationODBC.TabIndex = 11
        Me.LabelDestinationODBC.Text = "Dest. ODBC"
        '
        'LabelDestinationTable
        '
        Me.LabelDestinationTable.AutoSize = True
        Me.LabelDestinationTable.Location = New System.Drawing.Point(-4, 151)
        Me.LabelDestinationTable.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelDestinationTable.Name = "LabelDestinationTable"
        Me.LabelDestinationTable.Size = New System.Drawing.Size(137, 20)
        Me.LabelDestinationTable.TabIndex = 8
        Me.LabelDestinationTable.Text = "Destination Table:"
        '
        'ButtonScheduleJob
        '
        Me.ButtonScheduleJob.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonScheduleJob.Location = New System.Drawing.Point(399, 72)
        Me.ButtonScheduleJob.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonScheduleJob.Name = "ButtonScheduleJob"
        Me.ButtonScheduleJob.Size = New System.Drawing.Size(159, 37)
        Me.ButtonScheduleJob.TabIndex = 35
        Me.ButtonScheduleJob.Text = "Schedule Task"
        Me.ButtonScheduleJob.UseVisualStyleBackColor = True
        '
        'ButtonApply
        '
        Me.ButtonApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonApply.Location = New System.Drawing.Point(333, 808)
        Me.ButtonApply.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(94, 35)
        Me.ButtonApply.TabIndex = 34
        Me.ButtonApply.Text = "Apply"
        Me.ButtonApply.UseVisualStyleBackColor = True
        '
        'btnCreateLink
        '
        Me.btnCreateLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreateLink.Location = New System.Drawing.Point(572, 72)
        Me.btnCreateLink.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnCreateLink.Name = "btnCreateLink"
        Me.btnCreateLink.Size = New System.Drawing.Size(320, 37)
        Me.btnCreateLink.TabIndex = 36
        Me.btnCreateLink.Text = "Link als Verknüpfung erstellen"
        Me.btnCreateLink.UseVisualStyleBackColor = True
        '
        'ButtonSaveandQuit
        '
        Me.ButtonSaveandQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSaveandQuit.Location = New System.Drawing.Point(726, 808)
        Me.ButtonSaveandQuit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonSaveandQuit.Name = "ButtonSaveandQuit"
        Me.ButtonSaveandQuit.Size = New System.Drawing.Size(212, 35)
        Me.ButtonSaveandQuit.TabIndex = 33
        Me.ButtonSaveandQuit.Text = "Save and quit"
        Me.ButtonSaveandQuit.UseVisualStyleBackColor = True
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRefresh.Location = New System.Drawing.Point(193, 808)
        Me.ButtonRefresh.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(130, 35)
        Me.ButtonRefresh.TabIndex = 32
        Me.ButtonRefresh.Text = "Refresh"
        Me.ButtonRefresh.UseVisualStyleBackColor = True
        '
        'ButtonQuit
        '
        Me.ButtonQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonQuit.Location = New System.Drawing.Point(469, 808)
        Me.ButtonQuit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonQuit.Name = "ButtonQuit"
        Me.ButtonQuit.Size = New System.Drawing.Size(248, 35)
        Me.ButtonQuit.TabIndex = 31
        Me.ButtonQuit.Text = "Quit without saving"
        Me.ButtonQuit.UseVisualStyleBackColor = True
        '
        'LabelHint
        '
        Me.LabelHint.AutoSize = True
        Me.LabelHint.Location = New System.Drawing.Point(98, 812)
        Me.LabelHint.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelHint.Name = "LabelHint"
        Me.LabelHint.Size = New System.Drawing.Size(0, 20)
        Me.LabelHint.TabIndex = 30
        '
        'CheckBoxActive
        '
        Me.CheckBoxActive.AutoSize = True
        Me.CheckBoxActive.Location = New System.Drawing.Point(22, 40)
        Me.CheckBoxActive.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBoxActive.Name = "CheckBoxActive"
        Me.CheckBoxActive.Size = New System.Drawing.Size(78, 24)
        Me.CheckBoxActive.TabIndex = 25
        Me.CheckBoxActive.Text = "Active"
        Me.CheckBoxActive.UseVisualStyleBackColor = True
        '
        'LabelCommandline
        '
        Me.LabelCommandline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCommandline.AutoSize = True
        Me.LabelCommandline.Location = New System.Drawing.Point(384, 45)
        Me.LabelCommandline.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelCommandline.Name = "LabelCommandline"
        Me.LabelCommandline.Size = New System.Drawing.Size(176, 20)
        Me.LabelCommandline.TabIndex = 26
        Me.LabelCommandline.Text = "Call from command line:"
        Me.LabelCommandline.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCommandline
        '
        Me.TextBoxCommandline.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxCommandline.Location = New System.Drawing.Point(572, 40)
        Me.TextBoxCommandline.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxCommandline.Name = "TextBoxCommandline"
        Me.TextBoxCommandline.ReadOnly = True
        Me.TextBoxCommandline.Size = New System.Drawing.Size(318, 26)
        Me.TextBoxCommandline.TabIndex = 27
        Me.TextBoxCommandline.Text = "t3copy.exe"
        '
        'TabControlOverview
        '
        Me.TabControlOverview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlOverview.Controls.Add(Me.TabPageFieldList)
        Me.TabControlOverview.Controls.Add(Me.TabPageSQLOptions)
        Me.TabControlOverview.Controls.Add(Me.TabPageSAPOptions)
        Me.TabControlOverview.Location = New System.Drawing.Point(14, 85)
        Me.TabControlOverview.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabControlOverview.Name = "TabControlOverview"
        Me.TabControlOverview.SelectedIndex = 0
        Me.TabControlOverview.Size = New System.Drawing.Size(933, 712)
        Me.TabControlOverview.TabIndex = 28
        '
        'TabPageFieldList
        '
        Me.TabPageFieldList.Controls.Add(Me.DataGridView1)
        Me.TabPageFieldList.Location = New System.Drawing.Point(4, 29)
        Me.TabPageFieldList.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageFieldList.Name = "TabPageFieldList"
        Me.TabPageFieldList.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPageFieldList.Size = New System.Drawing.Size(925, 679)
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
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColName, Me.DestinationField, Me.SourceField, Me.IsKey, Me.Length, Me.SendDefault})
        Me.DataGridView1.Location = New System.Drawing.Point(4, 5)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 62
        Me.DataGridView1.Size = New System.Drawing.Size(870, 663)
        Me.DataGridView1.TabIndex = 0
        '
        'ColName
        '
        Me.ColName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColName.Frozen = True
        Me.ColName.HeaderText = "Name"
        Me.ColName.MinimumWidth = 8
        Me.ColName.Name = "ColName"
        Me.ColName.ReadOnly = True
        Me.ColName.Width = 99
        '
        'DestinationField
        '
        Me.DestinationField.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DestinationField.Frozen = True
        Me.DestinationField.HeaderText = "Destination Field"
        Me.DestinationField.MinimumWidth = 8
        Me.DestinationField.Name = "DestinationField"
        Me.DestinationField.Width = 99
        '
        'SourceField
        '
        Me.SourceField.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SourceField.Frozen = True
        Me.SourceField.HeaderText = "Source Field"
        Me.SourceField.MinimumWidth = 8
        Me.SourceField.Name = "SourceField"
        Me.SourceField.ReadOnly = True
        Me.SourceField.Width = 99
        '
        'IsKey
        '
        Me.IsKey.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.IsKey.Frozen = True
        Me.IsKey.HeaderText = "Key"
        Me.IsKey.MinimumWidth = 8
        Me.IsKey.Name = "IsKey"
        Me.IsKey.Width = 49
        '
        'Length
        '
        Me.Length.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Length.Frozen = True
        Me.Length.HeaderText = "Length"
        Me.Length.MinimumWidth = 8
        Me.Length.Name = "Length"
        Me.Length.Width = 99
        '
        'SendDefault
        '
        Me.SendDefault.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.SendDefault.Frozen = True
        Me.SendDefault.HeaderText = "Send Initial"
        Me.SendDefault.MinimumWidth = 8
        Me.SendDefault.Name = "SendDefault"
        Me.SendDefault.Width = 50
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox1.Image = My.Resources.Resources.helpk
        Me.PictureBox1.Location = New System.Drawing.Point(911, 3)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 37
        Me.PictureBox1.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox11.Image = My.Resources.Resources.helpk
        Me.PictureBox11.Location = New System.Drawing.Point(110, 35)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox11.TabIndex = 42
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox12.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox12.Image = My.Resources.Resources.helpk
        Me.PictureBox12.Location = New System.Drawing.Point(361, 74)
        Me.PictureBox12.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox12.TabIndex = 43
        Me.PictureBox12.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox14.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox14.Image = My.Resources.Resources.helpk
        Me.PictureBox14.Location = New System.Drawing.Point(911, 40)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox14.TabIndex = 44
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox15.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox15.Image = My.Resources.Resources.helpk
        Me.PictureBox15.Location = New System.Drawing.Point(911, 75)
        Me.PictureBox15.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(30, 31)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox15.TabIndex = 45
        Me.PictureBox15.TabStop = False
        '
        'FormQueryStructure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(955, 871)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ButtonScheduleJob)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.btnCreateLink)
        Me.Controls.Add(Me.ButtonSaveandQuit)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.ButtonQuit)
        Me.Controls.Add(Me.LabelHint)
        Me.Controls.Add(Me.CheckBoxActive)
        Me.Controls.Add(Me.LabelCommandline)
        Me.Controls.Add(Me.TextBoxCommandline)
        Me.Controls.Add(Me.TabControlOverview)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "FormQueryStructure"
        Me.Text = "Query Structure"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabPageSAPOptions.ResumeLayout(False)
        Me.TabPageSAPOptions.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageSQLOptions.ResumeLayout(False)
        Me.TabPageSQLOptions.PerformLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlOverview.ResumeLayout(False)
        Me.TabPageFieldList.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxSQLafter As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FieldsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteAllDestinationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleFelderEintragenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FieldListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SQLOptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SAPOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnShowContent As System.Windows.Forms.Button
    Friend WithEvents TabPageSAPOptions As System.Windows.Forms.TabPage
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TextBoxRFCfunctionmodule As System.Windows.Forms.TextBox
    Friend WithEvents LabelRFCFunctionModule As System.Windows.Forms.Label
    Friend WithEvents TabPageSQLOptions As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxSQLbefore As System.Windows.Forms.TextBox
    Friend WithEvents LabelSQLafter As System.Windows.Forms.Label
    Friend WithEvents LabelSQLbefore As System.Windows.Forms.Label
    Friend WithEvents CheckBoxTransactional As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxDestinationTable As System.Windows.Forms.TextBox
    Friend WithEvents LabelLinkName As System.Windows.Forms.Label
    Friend WithEvents LabelSourceTable As System.Windows.Forms.Label
    Friend WithEvents ButtonDestODBC As System.Windows.Forms.Button
    Friend WithEvents TextBoxLinkName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDestinationODBC As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSourceTable As System.Windows.Forms.TextBox
    Friend WithEvents LabelDestinationODBC As System.Windows.Forms.Label
    Friend WithEvents LabelDestinationTable As System.Windows.Forms.Label
    Friend WithEvents ButtonScheduleJob As System.Windows.Forms.Button
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents btnCreateLink As System.Windows.Forms.Button
    Friend WithEvents ButtonSaveandQuit As System.Windows.Forms.Button
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents ButtonQuit As System.Windows.Forms.Button
    Friend WithEvents LabelHint As System.Windows.Forms.Label
    Friend WithEvents CheckBoxActive As System.Windows.Forms.CheckBox
    Friend WithEvents LabelCommandline As System.Windows.Forms.Label
    Friend WithEvents TextBoxCommandline As System.Windows.Forms.TextBox
    Friend WithEvents TabControlOverview As System.Windows.Forms.TabControl
    Friend WithEvents TabPageFieldList As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SaveShortCut As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TextBoxDBACC As System.Windows.Forms.TextBox
    Friend WithEvents LabelDBACC As System.Windows.Forms.Label
    Friend WithEvents TextBoxVariant As System.Windows.Forms.TextBox
    Friend WithEvents LabelVariant As System.Windows.Forms.Label
    Friend WithEvents LabelSAPFilter As System.Windows.Forms.Label
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnSelname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSign As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnOperator As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnLow As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnHigh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnDeleteFrom As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonCreateTable As System.Windows.Forms.Button
    Friend WithEvents LabelSystem As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSystem As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxCheckUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents ColName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DestinationField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceField As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsKey As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Length As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SendDefault As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
End Class
