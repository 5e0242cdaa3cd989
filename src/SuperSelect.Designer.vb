Partial Class SuperSelect
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.fontColorFCButton = New System.Windows.Forms.[Button]()
        Me.ExpandOptionsButton = New System.Windows.Forms.[Button]()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.selectOtherButton = New System.Windows.Forms.[Button]()
        Me.miscPanel = New System.Windows.Forms.Panel()
        Me.miscGB = New System.Windows.Forms.GroupBox()
        Me.Misc_TLP = New System.Windows.Forms.TableLayoutPanel()
        Me.FontColorChk = New System.Windows.Forms.CheckBox()
        Me.indentationChk = New System.Windows.Forms.CheckBox()
        Me.cellColorChk = New System.Windows.Forms.CheckBox()
        Me.cellColorFCButton = New System.Windows.Forms.[Button]()
        Me.indentationFCButton = New System.Windows.Forms.[Button]()
        Me.cellColorTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.cellColorCB = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.fontColorTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.fontColorCB = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.indentationTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.indentationNB = New System.Windows.Forms.NumericUpDown()
        Me.MiscButton = New System.Windows.Forms.[Button]()
        Me.outlinePanel = New System.Windows.Forms.Panel()
        Me.outlineGB = New System.Windows.Forms.GroupBox()
        Me.OutlineTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.colOutlineButton = New System.Windows.Forms.[Button]()
        Me.colOutlineTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.colOutlineRuleCB = New System.Windows.Forms.ComboBox()
        Me.colOutlineCB = New System.Windows.Forms.ComboBox()
        Me.colOutlineChk = New System.Windows.Forms.CheckBox()
        Me.rowOutlineTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rowOutlineRuleCB = New System.Windows.Forms.ComboBox()
        Me.rowOutlineCB = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RowOutlineChk = New System.Windows.Forms.CheckBox()
        Me.RowOutlineButton = New System.Windows.Forms.[Button]()
        Me.outlineButton = New System.Windows.Forms.[Button]()
        Me.sizePanel = New System.Windows.Forms.Panel()
        Me.sizeGB = New System.Windows.Forms.GroupBox()
        Me.SizeTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.colWidthTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.colWidthRuleCB = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.colWidthNB = New System.Windows.Forms.NumericUpDown()
        Me.rowHeightTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.rowHeightRuleCB = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.rowHeightNB = New System.Windows.Forms.NumericUpDown()
        Me.ColWidthChk = New System.Windows.Forms.CheckBox()
        Me.colWidthFCButton = New System.Windows.Forms.[Button]()
        Me.rowHeightChk = New System.Windows.Forms.CheckBox()
        Me.rowHeightFCButton = New System.Windows.Forms.[Button]()
        Me.sizeButton = New System.Windows.Forms.[Button]()
        Me.everyNPanel = New System.Windows.Forms.Panel()
        Me.everyNGB = New System.Windows.Forms.GroupBox()
        Me.EveryNTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.colNTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.colNNB = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ColNChk = New System.Windows.Forms.CheckBox()
        Me.rowNTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.RowNNB = New System.Windows.Forms.NumericUpDown()
        Me.RowNChk = New System.Windows.Forms.CheckBox()
        Me.everyNButton = New System.Windows.Forms.[Button]()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.searchRangeTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.Button1 = New System.Windows.Forms.[Button]()
        Me.selectInitialRangeButton = New System.Windows.Forms.[Button]()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.updateFromSelectionButton = New System.Windows.Forms.[Button]()
        Me.StringSearchButton = New System.Windows.Forms.[Button]()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ExactMatchCheckBox = New System.Windows.Forms.CheckBox()
        Me.MatchCaseCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ValuesCheckBox = New System.Windows.Forms.CheckBox()
        Me.FormulasCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.searchValueTB = New System.Windows.Forms.TextBox()
        Me.searchValueFCButton = New System.Windows.Forms.[Button]()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.SelectButton = New System.Windows.Forms.[Button]()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowShortcutsButton = New System.Windows.Forms.[Button]()
        Me.CloseButton = New System.Windows.Forms.[Button]()
        Me.GoToWSButton = New System.Windows.Forms.[Button]()
        Me.ExplainButton = New System.Windows.Forms.[Button]()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.miscPanel.SuspendLayout()
        Me.miscGB.SuspendLayout()
        Me.Misc_TLP.SuspendLayout()
        Me.cellColorTLP.SuspendLayout()
        Me.fontColorTLP.SuspendLayout()
        Me.indentationTLP.SuspendLayout()
        CType(Me.indentationNB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.outlinePanel.SuspendLayout()
        Me.outlineGB.SuspendLayout()
        Me.OutlineTLP.SuspendLayout()
        Me.colOutlineTLP.SuspendLayout()
        Me.rowOutlineTLP.SuspendLayout()
        Me.sizePanel.SuspendLayout()
        Me.sizeGB.SuspendLayout()
        Me.SizeTLP.SuspendLayout()
        Me.colWidthTLP.SuspendLayout()
        CType(Me.colWidthNB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.rowHeightTLP.SuspendLayout()
        CType(Me.rowHeightNB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.everyNPanel.SuspendLayout()
        Me.everyNGB.SuspendLayout()
        Me.EveryNTLP.SuspendLayout()
        Me.colNTLP.SuspendLayout()
        CType(Me.colNNB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.rowNTLP.SuspendLayout()
        CType(Me.RowNNB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.searchRangeTLP.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.SuspendLayout()
        '
        'fontColorFCButton
        '
        Me.fontColorFCButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.fontColorFCButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fontColorFCButton.Location = New System.Drawing.Point(373, 6)
        Me.fontColorFCButton.Margin = New System.Windows.Forms.Padding(4)
        Me.fontColorFCButton.Name = "fontColorFCButton"
        Me.fontColorFCButton.Size = New System.Drawing.Size(177, 40)
        Me.fontColorFCButton.TabIndex = 2
        Me.fontColorFCButton.Text = "From Cell"
        Me.fontColorFCButton.UseCompatibleTextRendering = True
        Me.fontColorFCButton.UseVisualStyleBackColor = True
        Me.fontColorFCButton.Visible = False
        '
        'ExpandOptionsButton
        '
        Me.ExpandOptionsButton.AutoSize = True
        Me.ExpandOptionsButton.BackColor = System.Drawing.Color.Transparent
        Me.ExpandOptionsButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ExpandOptionsButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandOptionsButton.FlatAppearance.BorderSize = 0
        Me.ExpandOptionsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExpandOptionsButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExpandOptionsButton.Location = New System.Drawing.Point(10, 726)
        Me.ExpandOptionsButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ExpandOptionsButton.Name = "ExpandOptionsButton"
        Me.ExpandOptionsButton.Size = New System.Drawing.Size(620, 35)
        Me.ExpandOptionsButton.TabIndex = 3
        Me.ExpandOptionsButton.Text = " Other Search"
        Me.ExpandOptionsButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ExpandOptionsButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ExpandOptionsButton.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel5.Controls.Add(Me.TableLayoutPanel8)
        Me.Panel5.Controls.Add(Me.miscPanel)
        Me.Panel5.Controls.Add(Me.MiscButton)
        Me.Panel5.Controls.Add(Me.outlinePanel)
        Me.Panel5.Controls.Add(Me.outlineButton)
        Me.Panel5.Controls.Add(Me.sizePanel)
        Me.Panel5.Controls.Add(Me.sizeButton)
        Me.Panel5.Controls.Add(Me.everyNPanel)
        Me.Panel5.Controls.Add(Me.everyNButton)
        Me.Panel5.Controls.Add(Me.Panel12)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(10, 761)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(15, 9, 15, 9)
        Me.Panel5.Size = New System.Drawing.Size(620, 1110)
        Me.Panel5.TabIndex = 4
        Me.Panel5.Visible = False
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.05483!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.75613!))
        Me.TableLayoutPanel8.Controls.Add(Me.selectOtherButton, 2, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(15, 1053)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(590, 48)
        Me.TableLayoutPanel8.TabIndex = 10
        '
        'selectOtherButton
        '
        Me.selectOtherButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.selectOtherButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.selectOtherButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.selectOtherButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.selectOtherButton.Location = New System.Drawing.Point(400, 4)
        Me.selectOtherButton.Margin = New System.Windows.Forms.Padding(4)
        Me.selectOtherButton.Name = "selectOtherButton"
        Me.selectOtherButton.Size = New System.Drawing.Size(186, 40)
        Me.selectOtherButton.TabIndex = 8
        Me.selectOtherButton.Text = "Select"
        Me.selectOtherButton.UseVisualStyleBackColor = False
        '
        'miscPanel
        '
        Me.miscPanel.AutoSize = True
        Me.miscPanel.Controls.Add(Me.miscGB)
        Me.miscPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.miscPanel.Location = New System.Drawing.Point(15, 848)
        Me.miscPanel.Name = "miscPanel"
        Me.miscPanel.Padding = New System.Windows.Forms.Padding(15, 0, 0, 15)
        Me.miscPanel.Size = New System.Drawing.Size(590, 205)
        Me.miscPanel.TabIndex = 9
        Me.miscPanel.Visible = False
        '
        'miscGB
        '
        Me.miscGB.AutoSize = True
        Me.miscGB.Controls.Add(Me.Misc_TLP)
        Me.miscGB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.miscGB.Location = New System.Drawing.Point(15, 0)
        Me.miscGB.Name = "miscGB"
        Me.miscGB.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.miscGB.Size = New System.Drawing.Size(575, 190)
        Me.miscGB.TabIndex = 0
        Me.miscGB.TabStop = False
        '
        'Misc_TLP
        '
        Me.Misc_TLP.AutoSize = True
        Me.Misc_TLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Misc_TLP.ColumnCount = 3
        Me.Misc_TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.Misc_TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.Misc_TLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.Misc_TLP.Controls.Add(Me.FontColorChk, 0, 0)
        Me.Misc_TLP.Controls.Add(Me.indentationChk, 0, 2)
        Me.Misc_TLP.Controls.Add(Me.cellColorChk, 0, 1)
        Me.Misc_TLP.Controls.Add(Me.fontColorFCButton, 2, 0)
        Me.Misc_TLP.Controls.Add(Me.cellColorFCButton, 2, 1)
        Me.Misc_TLP.Controls.Add(Me.indentationFCButton, 2, 2)
        Me.Misc_TLP.Controls.Add(Me.cellColorTLP, 1, 1)
        Me.Misc_TLP.Controls.Add(Me.fontColorTLP, 1, 0)
        Me.Misc_TLP.Controls.Add(Me.indentationTLP, 1, 2)
        Me.Misc_TLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Misc_TLP.Location = New System.Drawing.Point(10, 24)
        Me.Misc_TLP.Name = "Misc_TLP"
        Me.Misc_TLP.RowCount = 3
        Me.Misc_TLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Misc_TLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Misc_TLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.Misc_TLP.Size = New System.Drawing.Size(555, 156)
        Me.Misc_TLP.TabIndex = 0
        '
        'FontColorChk
        '
        Me.FontColorChk.AutoSize = True
        Me.FontColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FontColorChk.Location = New System.Drawing.Point(4, 4)
        Me.FontColorChk.Margin = New System.Windows.Forms.Padding(4)
        Me.FontColorChk.Name = "FontColorChk"
        Me.FontColorChk.Size = New System.Drawing.Size(176, 44)
        Me.FontColorChk.TabIndex = 0
        Me.FontColorChk.Text = "Font color"
        Me.FontColorChk.UseVisualStyleBackColor = True
        '
        'indentationChk
        '
        Me.indentationChk.AutoSize = True
        Me.indentationChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.indentationChk.Location = New System.Drawing.Point(4, 108)
        Me.indentationChk.Margin = New System.Windows.Forms.Padding(4)
        Me.indentationChk.Name = "indentationChk"
        Me.indentationChk.Size = New System.Drawing.Size(176, 44)
        Me.indentationChk.TabIndex = 6
        Me.indentationChk.Text = "Indent"
        Me.indentationChk.UseVisualStyleBackColor = True
        '
        'cellColorChk
        '
        Me.cellColorChk.AutoSize = True
        Me.cellColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cellColorChk.Location = New System.Drawing.Point(4, 56)
        Me.cellColorChk.Margin = New System.Windows.Forms.Padding(4)
        Me.cellColorChk.Name = "cellColorChk"
        Me.cellColorChk.Size = New System.Drawing.Size(176, 44)
        Me.cellColorChk.TabIndex = 3
        Me.cellColorChk.Text = "Cell color"
        Me.cellColorChk.UseVisualStyleBackColor = True
        '
        'cellColorFCButton
        '
        Me.cellColorFCButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cellColorFCButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cellColorFCButton.Location = New System.Drawing.Point(373, 58)
        Me.cellColorFCButton.Margin = New System.Windows.Forms.Padding(4)
        Me.cellColorFCButton.Name = "cellColorFCButton"
        Me.cellColorFCButton.Size = New System.Drawing.Size(177, 40)
        Me.cellColorFCButton.TabIndex = 5
        Me.cellColorFCButton.Text = "From Cell"
        Me.cellColorFCButton.UseCompatibleTextRendering = True
        Me.cellColorFCButton.UseVisualStyleBackColor = True
        Me.cellColorFCButton.Visible = False
        '
        'indentationFCButton
        '
        Me.indentationFCButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.indentationFCButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.indentationFCButton.Location = New System.Drawing.Point(373, 110)
        Me.indentationFCButton.Margin = New System.Windows.Forms.Padding(4)
        Me.indentationFCButton.Name = "indentationFCButton"
        Me.indentationFCButton.Size = New System.Drawing.Size(177, 40)
        Me.indentationFCButton.TabIndex = 8
        Me.indentationFCButton.Text = "From Cell"
        Me.indentationFCButton.UseCompatibleTextRendering = True
        Me.indentationFCButton.UseVisualStyleBackColor = True
        Me.indentationFCButton.Visible = False
        '
        'cellColorTLP
        '
        Me.cellColorTLP.AutoSize = True
        Me.cellColorTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.cellColorTLP.ColumnCount = 2
        Me.cellColorTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.cellColorTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.cellColorTLP.Controls.Add(Me.cellColorCB, 1, 0)
        Me.cellColorTLP.Controls.Add(Me.Label14, 0, 0)
        Me.cellColorTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cellColorTLP.Location = New System.Drawing.Point(187, 55)
        Me.cellColorTLP.Name = "cellColorTLP"
        Me.cellColorTLP.RowCount = 1
        Me.cellColorTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.cellColorTLP.Size = New System.Drawing.Size(179, 46)
        Me.cellColorTLP.TabIndex = 4
        Me.cellColorTLP.Visible = False
        '
        'cellColorCB
        '
        Me.cellColorCB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cellColorCB.BackColor = System.Drawing.SystemColors.Window
        Me.cellColorCB.FormattingEnabled = True
        Me.cellColorCB.Location = New System.Drawing.Point(92, 9)
        Me.cellColorCB.Name = "cellColorCB"
        Me.cellColorCB.Size = New System.Drawing.Size(84, 33)
        Me.cellColorCB.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 25)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Color:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fontColorTLP
        '
        Me.fontColorTLP.AutoSize = True
        Me.fontColorTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fontColorTLP.ColumnCount = 2
        Me.fontColorTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.fontColorTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.fontColorTLP.Controls.Add(Me.fontColorCB, 1, 0)
        Me.fontColorTLP.Controls.Add(Me.Label9, 0, 0)
        Me.fontColorTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fontColorTLP.Location = New System.Drawing.Point(187, 3)
        Me.fontColorTLP.Name = "fontColorTLP"
        Me.fontColorTLP.RowCount = 1
        Me.fontColorTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.fontColorTLP.Size = New System.Drawing.Size(179, 46)
        Me.fontColorTLP.TabIndex = 1
        Me.fontColorTLP.Visible = False
        '
        'fontColorCB
        '
        Me.fontColorCB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.fontColorCB.BackColor = System.Drawing.SystemColors.Window
        Me.fontColorCB.FormattingEnabled = True
        Me.fontColorCB.Location = New System.Drawing.Point(92, 9)
        Me.fontColorCB.Name = "fontColorCB"
        Me.fontColorCB.Size = New System.Drawing.Size(84, 33)
        Me.fontColorCB.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(59, 25)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Color:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'indentationTLP
        '
        Me.indentationTLP.AutoSize = True
        Me.indentationTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.indentationTLP.ColumnCount = 2
        Me.indentationTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.indentationTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.indentationTLP.Controls.Add(Me.Label11, 0, 0)
        Me.indentationTLP.Controls.Add(Me.indentationNB, 1, 0)
        Me.indentationTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.indentationTLP.Location = New System.Drawing.Point(187, 107)
        Me.indentationTLP.Name = "indentationTLP"
        Me.indentationTLP.RowCount = 1
        Me.indentationTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.indentationTLP.Size = New System.Drawing.Size(179, 46)
        Me.indentationTLP.TabIndex = 7
        Me.indentationTLP.Visible = False
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 25)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Value:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'indentationNB
        '
        Me.indentationNB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.indentationNB.BackColor = System.Drawing.SystemColors.Window
        Me.indentationNB.Location = New System.Drawing.Point(92, 7)
        Me.indentationNB.Name = "indentationNB"
        Me.indentationNB.Size = New System.Drawing.Size(84, 31)
        Me.indentationNB.TabIndex = 7
        '
        'MiscButton
        '
        Me.MiscButton.AutoSize = True
        Me.MiscButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MiscButton.BackColor = System.Drawing.Color.Transparent
        Me.MiscButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MiscButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.MiscButton.FlatAppearance.BorderSize = 0
        Me.MiscButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MiscButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MiscButton.Location = New System.Drawing.Point(15, 813)
        Me.MiscButton.Margin = New System.Windows.Forms.Padding(0)
        Me.MiscButton.Name = "MiscButton"
        Me.MiscButton.Size = New System.Drawing.Size(590, 35)
        Me.MiscButton.TabIndex = 7
        Me.MiscButton.Text = "  Cell Colors, Font Colors, Cell Indent"
        Me.MiscButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MiscButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.MiscButton.UseVisualStyleBackColor = False
        '
        'outlinePanel
        '
        Me.outlinePanel.AutoSize = True
        Me.outlinePanel.Controls.Add(Me.outlineGB)
        Me.outlinePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.outlinePanel.Location = New System.Drawing.Point(15, 592)
        Me.outlinePanel.Name = "outlinePanel"
        Me.outlinePanel.Padding = New System.Windows.Forms.Padding(15, 0, 0, 15)
        Me.outlinePanel.Size = New System.Drawing.Size(590, 221)
        Me.outlinePanel.TabIndex = 6
        Me.outlinePanel.Visible = False
        '
        'outlineGB
        '
        Me.outlineGB.AutoSize = True
        Me.outlineGB.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.outlineGB.Controls.Add(Me.OutlineTLP)
        Me.outlineGB.Dock = System.Windows.Forms.DockStyle.Top
        Me.outlineGB.Location = New System.Drawing.Point(15, 0)
        Me.outlineGB.Name = "outlineGB"
        Me.outlineGB.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.outlineGB.Size = New System.Drawing.Size(575, 206)
        Me.outlineGB.TabIndex = 0
        Me.outlineGB.TabStop = False
        '
        'OutlineTLP
        '
        Me.OutlineTLP.AutoSize = True
        Me.OutlineTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OutlineTLP.ColumnCount = 3
        Me.OutlineTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.OutlineTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.OutlineTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.OutlineTLP.Controls.Add(Me.colOutlineButton, 2, 1)
        Me.OutlineTLP.Controls.Add(Me.colOutlineTLP, 1, 1)
        Me.OutlineTLP.Controls.Add(Me.colOutlineChk, 0, 1)
        Me.OutlineTLP.Controls.Add(Me.rowOutlineTLP, 1, 0)
        Me.OutlineTLP.Controls.Add(Me.RowOutlineChk, 0, 0)
        Me.OutlineTLP.Controls.Add(Me.RowOutlineButton, 2, 0)
        Me.OutlineTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.OutlineTLP.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.OutlineTLP.Location = New System.Drawing.Point(10, 24)
        Me.OutlineTLP.Name = "OutlineTLP"
        Me.OutlineTLP.RowCount = 2
        Me.OutlineTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutlineTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OutlineTLP.Size = New System.Drawing.Size(555, 172)
        Me.OutlineTLP.TabIndex = 0
        '
        'colOutlineButton
        '
        Me.colOutlineButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.colOutlineButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.colOutlineButton.Location = New System.Drawing.Point(374, 109)
        Me.colOutlineButton.Margin = New System.Windows.Forms.Padding(4)
        Me.colOutlineButton.Name = "colOutlineButton"
        Me.colOutlineButton.Size = New System.Drawing.Size(177, 40)
        Me.colOutlineButton.TabIndex = 5
        Me.colOutlineButton.Text = "From Cell"
        Me.colOutlineButton.UseCompatibleTextRendering = True
        Me.colOutlineButton.UseVisualStyleBackColor = True
        Me.colOutlineButton.Visible = False
        '
        'colOutlineTLP
        '
        Me.colOutlineTLP.AutoSize = True
        Me.colOutlineTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.colOutlineTLP.ColumnCount = 2
        Me.colOutlineTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.colOutlineTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.colOutlineTLP.Controls.Add(Me.Label7, 0, 1)
        Me.colOutlineTLP.Controls.Add(Me.Label8, 0, 0)
        Me.colOutlineTLP.Controls.Add(Me.colOutlineRuleCB, 1, 0)
        Me.colOutlineTLP.Controls.Add(Me.colOutlineCB, 1, 1)
        Me.colOutlineTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.colOutlineTLP.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.colOutlineTLP.Location = New System.Drawing.Point(188, 89)
        Me.colOutlineTLP.Name = "colOutlineTLP"
        Me.colOutlineTLP.RowCount = 2
        Me.colOutlineTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.colOutlineTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.colOutlineTLP.Size = New System.Drawing.Size(179, 80)
        Me.colOutlineTLP.TabIndex = 4
        Me.colOutlineTLP.Visible = False
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 47)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 25)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Level:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 7)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 25)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Rule:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'colOutlineRuleCB
        '
        Me.colOutlineRuleCB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.colOutlineRuleCB.BackColor = System.Drawing.SystemColors.Window
        Me.colOutlineRuleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.colOutlineRuleCB.FormattingEnabled = True
        Me.colOutlineRuleCB.Items.AddRange(New Object() {"=", ">", "<"})
        Me.colOutlineRuleCB.Location = New System.Drawing.Point(92, 6)
        Me.colOutlineRuleCB.Name = "colOutlineRuleCB"
        Me.colOutlineRuleCB.Size = New System.Drawing.Size(84, 33)
        Me.colOutlineRuleCB.TabIndex = 5
        '
        'colOutlineCB
        '
        Me.colOutlineCB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.colOutlineCB.BackColor = System.Drawing.SystemColors.Window
        Me.colOutlineCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.colOutlineCB.FormattingEnabled = True
        Me.colOutlineCB.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.colOutlineCB.Location = New System.Drawing.Point(92, 46)
        Me.colOutlineCB.Name = "colOutlineCB"
        Me.colOutlineCB.Size = New System.Drawing.Size(84, 33)
        Me.colOutlineCB.TabIndex = 6
        '
        'colOutlineChk
        '
        Me.colOutlineChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.colOutlineChk.Location = New System.Drawing.Point(4, 114)
        Me.colOutlineChk.Margin = New System.Windows.Forms.Padding(4)
        Me.colOutlineChk.Name = "colOutlineChk"
        Me.colOutlineChk.Size = New System.Drawing.Size(100, 29)
        Me.colOutlineChk.TabIndex = 3
        Me.colOutlineChk.Text = "Column"
        Me.colOutlineChk.UseVisualStyleBackColor = True
        '
        'rowOutlineTLP
        '
        Me.rowOutlineTLP.AutoSize = True
        Me.rowOutlineTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.rowOutlineTLP.ColumnCount = 2
        Me.rowOutlineTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.rowOutlineTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.rowOutlineTLP.Controls.Add(Me.Label6, 0, 1)
        Me.rowOutlineTLP.Controls.Add(Me.rowOutlineRuleCB, 1, 0)
        Me.rowOutlineTLP.Controls.Add(Me.rowOutlineCB, 1, 1)
        Me.rowOutlineTLP.Controls.Add(Me.Label4, 0, 0)
        Me.rowOutlineTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.rowOutlineTLP.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.rowOutlineTLP.Location = New System.Drawing.Point(188, 3)
        Me.rowOutlineTLP.Name = "rowOutlineTLP"
        Me.rowOutlineTLP.RowCount = 2
        Me.rowOutlineTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.rowOutlineTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.rowOutlineTLP.Size = New System.Drawing.Size(179, 80)
        Me.rowOutlineTLP.TabIndex = 1
        Me.rowOutlineTLP.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 47)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 25)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Level:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rowOutlineRuleCB
        '
        Me.rowOutlineRuleCB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rowOutlineRuleCB.BackColor = System.Drawing.SystemColors.Window
        Me.rowOutlineRuleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rowOutlineRuleCB.FormattingEnabled = True
        Me.rowOutlineRuleCB.Items.AddRange(New Object() {"=", ">", "<"})
        Me.rowOutlineRuleCB.Location = New System.Drawing.Point(92, 6)
        Me.rowOutlineRuleCB.Name = "rowOutlineRuleCB"
        Me.rowOutlineRuleCB.Size = New System.Drawing.Size(84, 33)
        Me.rowOutlineRuleCB.TabIndex = 1
        '
        'rowOutlineCB
        '
        Me.rowOutlineCB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rowOutlineCB.BackColor = System.Drawing.SystemColors.Window
        Me.rowOutlineCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rowOutlineCB.FormattingEnabled = True
        Me.rowOutlineCB.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.rowOutlineCB.Location = New System.Drawing.Point(92, 46)
        Me.rowOutlineCB.Name = "rowOutlineCB"
        Me.rowOutlineCB.Size = New System.Drawing.Size(84, 33)
        Me.rowOutlineCB.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 7)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 25)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Rule:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RowOutlineChk
        '
        Me.RowOutlineChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.RowOutlineChk.Location = New System.Drawing.Point(4, 28)
        Me.RowOutlineChk.Margin = New System.Windows.Forms.Padding(4)
        Me.RowOutlineChk.Name = "RowOutlineChk"
        Me.RowOutlineChk.Size = New System.Drawing.Size(72, 29)
        Me.RowOutlineChk.TabIndex = 0
        Me.RowOutlineChk.Text = "Row"
        Me.RowOutlineChk.UseVisualStyleBackColor = True
        '
        'RowOutlineButton
        '
        Me.RowOutlineButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RowOutlineButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RowOutlineButton.Location = New System.Drawing.Point(374, 23)
        Me.RowOutlineButton.Margin = New System.Windows.Forms.Padding(4)
        Me.RowOutlineButton.Name = "RowOutlineButton"
        Me.RowOutlineButton.Size = New System.Drawing.Size(177, 40)
        Me.RowOutlineButton.TabIndex = 2
        Me.RowOutlineButton.Text = "From Cell"
        Me.RowOutlineButton.UseCompatibleTextRendering = True
        Me.RowOutlineButton.UseVisualStyleBackColor = True
        Me.RowOutlineButton.Visible = False
        '
        'outlineButton
        '
        Me.outlineButton.AutoSize = True
        Me.outlineButton.BackColor = System.Drawing.Color.Transparent
        Me.outlineButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.outlineButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.outlineButton.FlatAppearance.BorderSize = 0
        Me.outlineButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.outlineButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.outlineButton.Location = New System.Drawing.Point(15, 557)
        Me.outlineButton.Margin = New System.Windows.Forms.Padding(0)
        Me.outlineButton.Name = "outlineButton"
        Me.outlineButton.Size = New System.Drawing.Size(590, 35)
        Me.outlineButton.TabIndex = 5
        Me.outlineButton.Text = "  Groups/Outline"
        Me.outlineButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.outlineButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.outlineButton.UseVisualStyleBackColor = False
        '
        'sizePanel
        '
        Me.sizePanel.AutoSize = True
        Me.sizePanel.Controls.Add(Me.sizeGB)
        Me.sizePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.sizePanel.Location = New System.Drawing.Point(15, 336)
        Me.sizePanel.Name = "sizePanel"
        Me.sizePanel.Padding = New System.Windows.Forms.Padding(15, 0, 0, 15)
        Me.sizePanel.Size = New System.Drawing.Size(590, 221)
        Me.sizePanel.TabIndex = 4
        Me.sizePanel.Visible = False
        '
        'sizeGB
        '
        Me.sizeGB.AutoSize = True
        Me.sizeGB.Controls.Add(Me.SizeTLP)
        Me.sizeGB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sizeGB.Location = New System.Drawing.Point(15, 0)
        Me.sizeGB.Name = "sizeGB"
        Me.sizeGB.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.sizeGB.Size = New System.Drawing.Size(575, 206)
        Me.sizeGB.TabIndex = 0
        Me.sizeGB.TabStop = False
        '
        'SizeTLP
        '
        Me.SizeTLP.AutoSize = True
        Me.SizeTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SizeTLP.ColumnCount = 3
        Me.SizeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.SizeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.SizeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.SizeTLP.Controls.Add(Me.colWidthTLP, 1, 1)
        Me.SizeTLP.Controls.Add(Me.rowHeightTLP, 1, 0)
        Me.SizeTLP.Controls.Add(Me.ColWidthChk, 0, 1)
        Me.SizeTLP.Controls.Add(Me.colWidthFCButton, 2, 1)
        Me.SizeTLP.Controls.Add(Me.rowHeightChk, 0, 0)
        Me.SizeTLP.Controls.Add(Me.rowHeightFCButton, 2, 0)
        Me.SizeTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SizeTLP.Location = New System.Drawing.Point(10, 24)
        Me.SizeTLP.Name = "SizeTLP"
        Me.SizeTLP.RowCount = 2
        Me.SizeTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SizeTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SizeTLP.Size = New System.Drawing.Size(555, 172)
        Me.SizeTLP.TabIndex = 0
        '
        'colWidthTLP
        '
        Me.colWidthTLP.AutoSize = True
        Me.colWidthTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.colWidthTLP.ColumnCount = 2
        Me.colWidthTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.colWidthTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.colWidthTLP.Controls.Add(Me.Label16, 0, 1)
        Me.colWidthTLP.Controls.Add(Me.colWidthRuleCB, 1, 0)
        Me.colWidthTLP.Controls.Add(Me.Label17, 0, 0)
        Me.colWidthTLP.Controls.Add(Me.colWidthNB, 1, 1)
        Me.colWidthTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.colWidthTLP.Location = New System.Drawing.Point(188, 89)
        Me.colWidthTLP.Name = "colWidthTLP"
        Me.colWidthTLP.RowCount = 2
        Me.colWidthTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.colWidthTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.colWidthTLP.Size = New System.Drawing.Size(179, 80)
        Me.colWidthTLP.TabIndex = 5
        Me.colWidthTLP.Visible = False
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label16.Location = New System.Drawing.Point(3, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 20)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Size:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'colWidthRuleCB
        '
        Me.colWidthRuleCB.BackColor = System.Drawing.SystemColors.Window
        Me.colWidthRuleCB.Dock = System.Windows.Forms.DockStyle.Top
        Me.colWidthRuleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.colWidthRuleCB.FormattingEnabled = True
        Me.colWidthRuleCB.Items.AddRange(New Object() {"=", ">", "<"})
        Me.colWidthRuleCB.Location = New System.Drawing.Point(92, 3)
        Me.colWidthRuleCB.Name = "colWidthRuleCB"
        Me.colWidthRuleCB.Size = New System.Drawing.Size(84, 33)
        Me.colWidthRuleCB.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label17.Location = New System.Drawing.Point(3, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 20)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Rule:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'colWidthNB
        '
        Me.colWidthNB.AutoSize = True
        Me.colWidthNB.BackColor = System.Drawing.SystemColors.Window
        Me.colWidthNB.DecimalPlaces = 2
        Me.colWidthNB.Dock = System.Windows.Forms.DockStyle.Top
        Me.colWidthNB.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.colWidthNB.Location = New System.Drawing.Point(92, 43)
        Me.colWidthNB.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.colWidthNB.Name = "colWidthNB"
        Me.colWidthNB.Size = New System.Drawing.Size(84, 31)
        Me.colWidthNB.TabIndex = 6
        '
        'rowHeightTLP
        '
        Me.rowHeightTLP.AutoSize = True
        Me.rowHeightTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.rowHeightTLP.ColumnCount = 2
        Me.rowHeightTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.rowHeightTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.rowHeightTLP.Controls.Add(Me.Label13, 0, 1)
        Me.rowHeightTLP.Controls.Add(Me.rowHeightRuleCB, 1, 0)
        Me.rowHeightTLP.Controls.Add(Me.Label15, 0, 0)
        Me.rowHeightTLP.Controls.Add(Me.rowHeightNB, 1, 1)
        Me.rowHeightTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rowHeightTLP.Location = New System.Drawing.Point(188, 3)
        Me.rowHeightTLP.Name = "rowHeightTLP"
        Me.rowHeightTLP.RowCount = 2
        Me.rowHeightTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.rowHeightTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.rowHeightTLP.Size = New System.Drawing.Size(179, 80)
        Me.rowHeightTLP.TabIndex = 1
        Me.rowHeightTLP.Visible = False
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label13.Location = New System.Drawing.Point(3, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 20)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Size:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rowHeightRuleCB
        '
        Me.rowHeightRuleCB.BackColor = System.Drawing.SystemColors.Window
        Me.rowHeightRuleCB.Dock = System.Windows.Forms.DockStyle.Top
        Me.rowHeightRuleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rowHeightRuleCB.FormattingEnabled = True
        Me.rowHeightRuleCB.Items.AddRange(New Object() {"=", ">", "<"})
        Me.rowHeightRuleCB.Location = New System.Drawing.Point(92, 3)
        Me.rowHeightRuleCB.Name = "rowHeightRuleCB"
        Me.rowHeightRuleCB.Size = New System.Drawing.Size(84, 33)
        Me.rowHeightRuleCB.TabIndex = 1
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.Location = New System.Drawing.Point(3, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 20)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Rule:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rowHeightNB
        '
        Me.rowHeightNB.AutoSize = True
        Me.rowHeightNB.BackColor = System.Drawing.SystemColors.Window
        Me.rowHeightNB.DecimalPlaces = 2
        Me.rowHeightNB.Dock = System.Windows.Forms.DockStyle.Top
        Me.rowHeightNB.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.rowHeightNB.Location = New System.Drawing.Point(92, 43)
        Me.rowHeightNB.Maximum = New Decimal(New Integer() {409, 0, 0, 0})
        Me.rowHeightNB.Name = "rowHeightNB"
        Me.rowHeightNB.Size = New System.Drawing.Size(84, 31)
        Me.rowHeightNB.TabIndex = 2
        '
        'ColWidthChk
        '
        Me.ColWidthChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ColWidthChk.Location = New System.Drawing.Point(4, 114)
        Me.ColWidthChk.Margin = New System.Windows.Forms.Padding(4)
        Me.ColWidthChk.Name = "ColWidthChk"
        Me.ColWidthChk.Size = New System.Drawing.Size(86, 29)
        Me.ColWidthChk.TabIndex = 4
        Me.ColWidthChk.Text = "Width"
        Me.ColWidthChk.UseVisualStyleBackColor = True
        '
        'colWidthFCButton
        '
        Me.colWidthFCButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.colWidthFCButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.colWidthFCButton.Location = New System.Drawing.Point(374, 109)
        Me.colWidthFCButton.Margin = New System.Windows.Forms.Padding(4)
        Me.colWidthFCButton.Name = "colWidthFCButton"
        Me.colWidthFCButton.Size = New System.Drawing.Size(177, 40)
        Me.colWidthFCButton.TabIndex = 7
        Me.colWidthFCButton.Text = "From Cell"
        Me.colWidthFCButton.UseCompatibleTextRendering = True
        Me.colWidthFCButton.UseVisualStyleBackColor = True
        Me.colWidthFCButton.Visible = False
        '
        'rowHeightChk
        '
        Me.rowHeightChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.rowHeightChk.Location = New System.Drawing.Point(4, 28)
        Me.rowHeightChk.Margin = New System.Windows.Forms.Padding(4)
        Me.rowHeightChk.Name = "rowHeightChk"
        Me.rowHeightChk.Size = New System.Drawing.Size(91, 29)
        Me.rowHeightChk.TabIndex = 0
        Me.rowHeightChk.Text = "Height"
        Me.rowHeightChk.UseVisualStyleBackColor = True
        '
        'rowHeightFCButton
        '
        Me.rowHeightFCButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rowHeightFCButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.rowHeightFCButton.Location = New System.Drawing.Point(374, 23)
        Me.rowHeightFCButton.Margin = New System.Windows.Forms.Padding(4)
        Me.rowHeightFCButton.Name = "rowHeightFCButton"
        Me.rowHeightFCButton.Size = New System.Drawing.Size(177, 40)
        Me.rowHeightFCButton.TabIndex = 2
        Me.rowHeightFCButton.Text = "From Cell"
        Me.rowHeightFCButton.UseCompatibleTextRendering = True
        Me.rowHeightFCButton.UseVisualStyleBackColor = True
        Me.rowHeightFCButton.Visible = False
        '
        'sizeButton
        '
        Me.sizeButton.AutoSize = True
        Me.sizeButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.sizeButton.BackColor = System.Drawing.Color.Transparent
        Me.sizeButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.sizeButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.sizeButton.FlatAppearance.BorderSize = 0
        Me.sizeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sizeButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.sizeButton.Location = New System.Drawing.Point(15, 301)
        Me.sizeButton.Margin = New System.Windows.Forms.Padding(0)
        Me.sizeButton.Name = "sizeButton"
        Me.sizeButton.Size = New System.Drawing.Size(590, 35)
        Me.sizeButton.TabIndex = 3
        Me.sizeButton.Text = "  Size"
        Me.sizeButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.sizeButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.sizeButton.UseVisualStyleBackColor = False
        '
        'everyNPanel
        '
        Me.everyNPanel.AutoSize = True
        Me.everyNPanel.Controls.Add(Me.everyNGB)
        Me.everyNPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.everyNPanel.Location = New System.Drawing.Point(15, 160)
        Me.everyNPanel.Name = "everyNPanel"
        Me.everyNPanel.Padding = New System.Windows.Forms.Padding(15, 0, 0, 15)
        Me.everyNPanel.Size = New System.Drawing.Size(590, 141)
        Me.everyNPanel.TabIndex = 2
        Me.everyNPanel.Visible = False
        '
        'everyNGB
        '
        Me.everyNGB.AutoSize = True
        Me.everyNGB.Controls.Add(Me.EveryNTLP)
        Me.everyNGB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.everyNGB.Location = New System.Drawing.Point(15, 0)
        Me.everyNGB.Name = "everyNGB"
        Me.everyNGB.Padding = New System.Windows.Forms.Padding(10, 0, 10, 10)
        Me.everyNGB.Size = New System.Drawing.Size(575, 126)
        Me.everyNGB.TabIndex = 0
        Me.everyNGB.TabStop = False
        '
        'EveryNTLP
        '
        Me.EveryNTLP.AutoSize = True
        Me.EveryNTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.EveryNTLP.ColumnCount = 3
        Me.EveryNTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.EveryNTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.EveryNTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.EveryNTLP.Controls.Add(Me.colNTLP, 1, 1)
        Me.EveryNTLP.Controls.Add(Me.ColNChk, 0, 1)
        Me.EveryNTLP.Controls.Add(Me.rowNTLP, 1, 0)
        Me.EveryNTLP.Controls.Add(Me.RowNChk, 0, 0)
        Me.EveryNTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EveryNTLP.Location = New System.Drawing.Point(10, 24)
        Me.EveryNTLP.Name = "EveryNTLP"
        Me.EveryNTLP.RowCount = 2
        Me.EveryNTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EveryNTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.EveryNTLP.Size = New System.Drawing.Size(555, 92)
        Me.EveryNTLP.TabIndex = 0
        '
        'colNTLP
        '
        Me.colNTLP.AutoSize = True
        Me.colNTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.colNTLP.ColumnCount = 2
        Me.colNTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.colNTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.colNTLP.Controls.Add(Me.colNNB, 1, 0)
        Me.colNTLP.Controls.Add(Me.Label10, 0, 0)
        Me.colNTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.colNTLP.Location = New System.Drawing.Point(188, 49)
        Me.colNTLP.Name = "colNTLP"
        Me.colNTLP.RowCount = 1
        Me.colNTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.colNTLP.Size = New System.Drawing.Size(179, 40)
        Me.colNTLP.TabIndex = 3
        Me.colNTLP.Visible = False
        '
        'colNNB
        '
        Me.colNNB.AutoSize = True
        Me.colNNB.BackColor = System.Drawing.SystemColors.Window
        Me.colNNB.Dock = System.Windows.Forms.DockStyle.Top
        Me.colNNB.Location = New System.Drawing.Point(92, 3)
        Me.colNNB.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.colNNB.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.colNNB.Name = "colNNB"
        Me.colNNB.Size = New System.Drawing.Size(84, 31)
        Me.colNNB.TabIndex = 1
        Me.colNNB.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 25)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "n:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ColNChk
        '
        Me.ColNChk.AutoSize = True
        Me.ColNChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColNChk.Location = New System.Drawing.Point(4, 50)
        Me.ColNChk.Margin = New System.Windows.Forms.Padding(4)
        Me.ColNChk.Name = "ColNChk"
        Me.ColNChk.Size = New System.Drawing.Size(177, 38)
        Me.ColNChk.TabIndex = 2
        Me.ColNChk.Text = "Column"
        Me.ColNChk.UseVisualStyleBackColor = True
        '
        'rowNTLP
        '
        Me.rowNTLP.AutoSize = True
        Me.rowNTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.rowNTLP.ColumnCount = 2
        Me.rowNTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.rowNTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.rowNTLP.Controls.Add(Me.Label12, 0, 0)
        Me.rowNTLP.Controls.Add(Me.RowNNB, 1, 0)
        Me.rowNTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rowNTLP.Location = New System.Drawing.Point(188, 3)
        Me.rowNTLP.Name = "rowNTLP"
        Me.rowNTLP.RowCount = 1
        Me.rowNTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.rowNTLP.Size = New System.Drawing.Size(179, 40)
        Me.rowNTLP.TabIndex = 1
        Me.rowNTLP.Visible = False
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 25)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "n:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RowNNB
        '
        Me.RowNNB.AutoSize = True
        Me.RowNNB.BackColor = System.Drawing.SystemColors.Window
        Me.RowNNB.Dock = System.Windows.Forms.DockStyle.Top
        Me.RowNNB.Location = New System.Drawing.Point(92, 3)
        Me.RowNNB.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.RowNNB.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.RowNNB.Name = "RowNNB"
        Me.RowNNB.Size = New System.Drawing.Size(84, 31)
        Me.RowNNB.TabIndex = 1
        Me.RowNNB.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'RowNChk
        '
        Me.RowNChk.AutoSize = True
        Me.RowNChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RowNChk.Location = New System.Drawing.Point(4, 4)
        Me.RowNChk.Margin = New System.Windows.Forms.Padding(4)
        Me.RowNChk.Name = "RowNChk"
        Me.RowNChk.Size = New System.Drawing.Size(177, 38)
        Me.RowNChk.TabIndex = 0
        Me.RowNChk.Text = "Row"
        Me.RowNChk.UseVisualStyleBackColor = True
        '
        'everyNButton
        '
        Me.everyNButton.AutoSize = True
        Me.everyNButton.BackColor = System.Drawing.Color.Transparent
        Me.everyNButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.everyNButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.everyNButton.FlatAppearance.BorderSize = 0
        Me.everyNButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.everyNButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.everyNButton.Location = New System.Drawing.Point(15, 125)
        Me.everyNButton.Margin = New System.Windows.Forms.Padding(0)
        Me.everyNButton.Name = "everyNButton"
        Me.everyNButton.Size = New System.Drawing.Size(590, 35)
        Me.everyNButton.TabIndex = 1
        Me.everyNButton.Text = "  Every nth Row or Column"
        Me.everyNButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.everyNButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.everyNButton.UseVisualStyleBackColor = False
        '
        'Panel12
        '
        Me.Panel12.AutoSize = True
        Me.Panel12.Controls.Add(Me.GroupBox3)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(15, 9)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.Panel12.Size = New System.Drawing.Size(590, 116)
        Me.Panel12.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.AutoSize = True
        Me.GroupBox3.Controls.Add(Me.RadioButton3)
        Me.GroupBox3.Controls.Add(Me.RadioButton4)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox3.Size = New System.Drawing.Size(590, 106)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Select if"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton3.Location = New System.Drawing.Point(10, 65)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Padding = New System.Windows.Forms.Padding(10, 0, 0, 2)
        Me.RadioButton3.Size = New System.Drawing.Size(570, 31)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "False"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton4.Location = New System.Drawing.Point(10, 34)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Padding = New System.Windows.Forms.Padding(10, 0, 0, 2)
        Me.RadioButton4.Size = New System.Drawing.Size(570, 31)
        Me.RadioButton4.TabIndex = 0
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "True"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.AutoSize = True
        Me.Panel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel9.Controls.Add(Me.GroupBox2)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(10, 10)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel9.Size = New System.Drawing.Size(620, 146)
        Me.Panel9.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.Controls.Add(Me.searchRangeTLP)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox2.Size = New System.Drawing.Size(600, 126)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search Range"
        '
        'searchRangeTLP
        '
        Me.searchRangeTLP.AutoSize = True
        Me.searchRangeTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.searchRangeTLP.ColumnCount = 3
        Me.searchRangeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33332!))
        Me.searchRangeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.searchRangeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.searchRangeTLP.Controls.Add(Me.Button1, 2, 1)
        Me.searchRangeTLP.Controls.Add(Me.selectInitialRangeButton, 0, 1)
        Me.searchRangeTLP.Controls.Add(Me.TextBox3, 0, 0)
        Me.searchRangeTLP.Controls.Add(Me.updateFromSelectionButton, 1, 1)
        Me.searchRangeTLP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.searchRangeTLP.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.searchRangeTLP.Location = New System.Drawing.Point(10, 34)
        Me.searchRangeTLP.Margin = New System.Windows.Forms.Padding(0)
        Me.searchRangeTLP.Name = "searchRangeTLP"
        Me.searchRangeTLP.RowCount = 3
        Me.searchRangeTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.searchRangeTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.searchRangeTLP.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.searchRangeTLP.Size = New System.Drawing.Size(580, 82)
        Me.searchRangeTLP.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(390, 43)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(186, 35)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Selection Memory"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'selectInitialRangeButton
        '
        Me.selectInitialRangeButton.AutoSize = True
        Me.selectInitialRangeButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.selectInitialRangeButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.selectInitialRangeButton.Location = New System.Drawing.Point(3, 42)
        Me.selectInitialRangeButton.Name = "selectInitialRangeButton"
        Me.selectInitialRangeButton.Size = New System.Drawing.Size(187, 35)
        Me.selectInitialRangeButton.TabIndex = 1
        Me.selectInitialRangeButton.Text = "Select"
        Me.selectInitialRangeButton.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.searchRangeTLP.SetColumnSpan(Me.TextBox3, 3)
        Me.TextBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox3.Location = New System.Drawing.Point(4, 4)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(572, 31)
        Me.TextBox3.TabIndex = 0
        Me.TextBox3.TabStop = False
        '
        'updateFromSelectionButton
        '
        Me.updateFromSelectionButton.AutoSize = True
        Me.updateFromSelectionButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.updateFromSelectionButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.updateFromSelectionButton.Location = New System.Drawing.Point(196, 42)
        Me.updateFromSelectionButton.Name = "updateFromSelectionButton"
        Me.updateFromSelectionButton.Size = New System.Drawing.Size(187, 35)
        Me.updateFromSelectionButton.TabIndex = 2
        Me.updateFromSelectionButton.Text = "Update"
        Me.updateFromSelectionButton.UseVisualStyleBackColor = True
        '
        'StringSearchButton
        '
        Me.StringSearchButton.AutoSize = True
        Me.StringSearchButton.BackColor = System.Drawing.Color.Transparent
        Me.StringSearchButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.StringSearchButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.StringSearchButton.FlatAppearance.BorderSize = 0
        Me.StringSearchButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StringSearchButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StringSearchButton.Location = New System.Drawing.Point(10, 156)
        Me.StringSearchButton.Name = "StringSearchButton"
        Me.StringSearchButton.Size = New System.Drawing.Size(620, 35)
        Me.StringSearchButton.TabIndex = 1
        Me.StringSearchButton.Text = "  Text Search"
        Me.StringSearchButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StringSearchButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.StringSearchButton.UseVisualStyleBackColor = False
        '
        'Panel10
        '
        Me.Panel10.AutoSize = True
        Me.Panel10.Controls.Add(Me.Panel13)
        Me.Panel10.Controls.Add(Me.Panel2)
        Me.Panel10.Controls.Add(Me.Panel8)
        Me.Panel10.Controls.Add(Me.Panel1)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(15, 9)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Panel10.Size = New System.Drawing.Size(590, 469)
        Me.Panel10.TabIndex = 0
        '
        'Panel13
        '
        Me.Panel13.AutoSize = True
        Me.Panel13.Controls.Add(Me.GroupBox6)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(0, 341)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.Panel13.Size = New System.Drawing.Size(590, 124)
        Me.Panel13.TabIndex = 3
        '
        'GroupBox6
        '
        Me.GroupBox6.AutoSize = True
        Me.GroupBox6.Controls.Add(Me.ExactMatchCheckBox)
        Me.GroupBox6.Controls.Add(Me.MatchCaseCheckBox)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox6.Size = New System.Drawing.Size(590, 109)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Other options"
        '
        'ExactMatchCheckBox
        '
        Me.ExactMatchCheckBox.AutoSize = True
        Me.ExactMatchCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExactMatchCheckBox.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExactMatchCheckBox.Location = New System.Drawing.Point(10, 65)
        Me.ExactMatchCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.ExactMatchCheckBox.Name = "ExactMatchCheckBox"
        Me.ExactMatchCheckBox.Padding = New System.Windows.Forms.Padding(10, 3, 2, 2)
        Me.ExactMatchCheckBox.Size = New System.Drawing.Size(570, 34)
        Me.ExactMatchCheckBox.TabIndex = 1
        Me.ExactMatchCheckBox.Text = "Exact match"
        Me.ExactMatchCheckBox.UseVisualStyleBackColor = True
        '
        'MatchCaseCheckBox
        '
        Me.MatchCaseCheckBox.AutoSize = True
        Me.MatchCaseCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.MatchCaseCheckBox.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MatchCaseCheckBox.Location = New System.Drawing.Point(10, 34)
        Me.MatchCaseCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.MatchCaseCheckBox.Name = "MatchCaseCheckBox"
        Me.MatchCaseCheckBox.Padding = New System.Windows.Forms.Padding(10, 0, 2, 2)
        Me.MatchCaseCheckBox.Size = New System.Drawing.Size(570, 31)
        Me.MatchCaseCheckBox.TabIndex = 0
        Me.MatchCaseCheckBox.Text = "Match case"
        Me.MatchCaseCheckBox.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.GroupBox5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 220)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.Panel2.Size = New System.Drawing.Size(590, 121)
        Me.Panel2.TabIndex = 2
        '
        'GroupBox5
        '
        Me.GroupBox5.AutoSize = True
        Me.GroupBox5.Controls.Add(Me.ValuesCheckBox)
        Me.GroupBox5.Controls.Add(Me.FormulasCheckBox)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox5.Size = New System.Drawing.Size(590, 106)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Look in"
        '
        'ValuesCheckBox
        '
        Me.ValuesCheckBox.AutoSize = True
        Me.ValuesCheckBox.Checked = True
        Me.ValuesCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ValuesCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.ValuesCheckBox.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValuesCheckBox.Location = New System.Drawing.Point(10, 65)
        Me.ValuesCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.ValuesCheckBox.Name = "ValuesCheckBox"
        Me.ValuesCheckBox.Padding = New System.Windows.Forms.Padding(10, 0, 2, 2)
        Me.ValuesCheckBox.Size = New System.Drawing.Size(570, 31)
        Me.ValuesCheckBox.TabIndex = 1
        Me.ValuesCheckBox.Text = "Values"
        Me.ValuesCheckBox.UseVisualStyleBackColor = True
        '
        'FormulasCheckBox
        '
        Me.FormulasCheckBox.AutoSize = True
        Me.FormulasCheckBox.Checked = True
        Me.FormulasCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FormulasCheckBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.FormulasCheckBox.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormulasCheckBox.Location = New System.Drawing.Point(10, 34)
        Me.FormulasCheckBox.Margin = New System.Windows.Forms.Padding(4)
        Me.FormulasCheckBox.Name = "FormulasCheckBox"
        Me.FormulasCheckBox.Padding = New System.Windows.Forms.Padding(10, 0, 2, 2)
        Me.FormulasCheckBox.Size = New System.Drawing.Size(570, 31)
        Me.FormulasCheckBox.TabIndex = 0
        Me.FormulasCheckBox.Text = "Formulas"
        Me.FormulasCheckBox.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.AutoSize = True
        Me.Panel8.Controls.Add(Me.GroupBox1)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 99)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.Panel8.Size = New System.Drawing.Size(590, 121)
        Me.Panel8.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(10)
        Me.GroupBox1.Size = New System.Drawing.Size(590, 106)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select if"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.Location = New System.Drawing.Point(10, 65)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Padding = New System.Windows.Forms.Padding(10, 0, 2, 2)
        Me.RadioButton2.Size = New System.Drawing.Size(570, 31)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "False"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.Location = New System.Drawing.Point(10, 34)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Padding = New System.Windows.Forms.Padding(10, 0, 2, 2)
        Me.RadioButton1.Size = New System.Drawing.Size(570, 31)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "True"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(590, 99)
        Me.Panel1.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.AutoSize = True
        Me.Panel7.Controls.Add(Me.GroupBox4)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(0, 0, 0, 15)
        Me.Panel7.Size = New System.Drawing.Size(590, 95)
        Me.Panel7.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.AutoSize = True
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.GroupBox4.Size = New System.Drawing.Size(590, 80)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Search text or value"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.searchValueTB, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.searchValueFCButton, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 29)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(570, 41)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'searchValueTB
        '
        Me.searchValueTB.Dock = System.Windows.Forms.DockStyle.Top
        Me.searchValueTB.Location = New System.Drawing.Point(4, 4)
        Me.searchValueTB.Margin = New System.Windows.Forms.Padding(4)
        Me.searchValueTB.Name = "searchValueTB"
        Me.searchValueTB.Size = New System.Drawing.Size(366, 31)
        Me.searchValueTB.TabIndex = 0
        '
        'searchValueFCButton
        '
        Me.searchValueFCButton.AutoSize = True
        Me.searchValueFCButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.searchValueFCButton.Location = New System.Drawing.Point(377, 3)
        Me.searchValueFCButton.Name = "searchValueFCButton"
        Me.searchValueFCButton.Size = New System.Drawing.Size(190, 35)
        Me.searchValueFCButton.TabIndex = 1
        Me.searchValueFCButton.Text = "From Cell"
        Me.searchValueFCButton.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.TableLayoutPanel5)
        Me.Panel3.Controls.Add(Me.Panel10)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(10, 191)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(15, 9, 15, 9)
        Me.Panel3.Size = New System.Drawing.Size(620, 535)
        Me.Panel3.TabIndex = 2
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.AutoSize = True
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.Controls.Add(Me.SelectButton, 2, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(15, 478)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(590, 48)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'SelectButton
        '
        Me.SelectButton.AutoSize = True
        Me.SelectButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SelectButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.SelectButton.Enabled = False
        Me.SelectButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SelectButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectButton.Location = New System.Drawing.Point(396, 4)
        Me.SelectButton.Margin = New System.Windows.Forms.Padding(4)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(190, 40)
        Me.SelectButton.TabIndex = 0
        Me.SelectButton.Text = "Select"
        Me.SelectButton.UseVisualStyleBackColor = False
        '
        'ClosePanel
        '
        Me.ClosePanel.AutoSize = True
        Me.ClosePanel.Controls.Add(Me.CloseTLP)
        Me.ClosePanel.Controls.Add(Me.Label1)
        Me.ClosePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ClosePanel.Location = New System.Drawing.Point(10, 1958)
        Me.ClosePanel.Name = "ClosePanel"
        Me.ClosePanel.Padding = New System.Windows.Forms.Padding(0, 15, 0, 0)
        Me.ClosePanel.Size = New System.Drawing.Size(620, 71)
        Me.ClosePanel.TabIndex = 5
        '
        'CloseTLP
        '
        Me.CloseTLP.AutoSize = True
        Me.CloseTLP.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CloseTLP.ColumnCount = 5
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.CloseTLP.Controls.Add(Me.ShowShortcutsButton, 2, 0)
        Me.CloseTLP.Controls.Add(Me.CloseButton, 4, 0)
        Me.CloseTLP.Controls.Add(Me.GoToWSButton, 1, 0)
        Me.CloseTLP.Controls.Add(Me.ExplainButton, 0, 0)
        Me.CloseTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.CloseTLP.Location = New System.Drawing.Point(0, 16)
        Me.CloseTLP.Name = "CloseTLP"
        Me.CloseTLP.Padding = New System.Windows.Forms.Padding(0, 9, 0, 0)
        Me.CloseTLP.RowCount = 1
        Me.CloseTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.CloseTLP.Size = New System.Drawing.Size(620, 55)
        Me.CloseTLP.TabIndex = 0
        '
        'ShowShortcutsButton
        '
        Me.ShowShortcutsButton.BackColor = System.Drawing.Color.Transparent
        Me.ShowShortcutsButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ShowShortcutsButton.FlatAppearance.BorderSize = 0
        Me.ShowShortcutsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShowShortcutsButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowShortcutsButton.Location = New System.Drawing.Point(95, 12)
        Me.ShowShortcutsButton.Name = "ShowShortcutsButton"
        Me.ShowShortcutsButton.Size = New System.Drawing.Size(40, 40)
        Me.ShowShortcutsButton.TabIndex = 2
        Me.ShowShortcutsButton.TabStop = False
        Me.ShowShortcutsButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ShowShortcutsButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(532, 12)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(85, 40)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'GoToWSButton
        '
        Me.GoToWSButton.BackColor = System.Drawing.Color.Transparent
        Me.GoToWSButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.GoToWSButton.FlatAppearance.BorderSize = 0
        Me.GoToWSButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GoToWSButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GoToWSButton.Location = New System.Drawing.Point(49, 12)
        Me.GoToWSButton.Name = "GoToWSButton"
        Me.GoToWSButton.Size = New System.Drawing.Size(40, 40)
        Me.GoToWSButton.TabIndex = 1
        Me.GoToWSButton.TabStop = False
        Me.GoToWSButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GoToWSButton.UseVisualStyleBackColor = False
        '
        'ExplainButton
        '
        Me.ExplainButton.BackColor = System.Drawing.Color.Transparent
        Me.ExplainButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ExplainButton.FlatAppearance.BorderSize = 0
        Me.ExplainButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExplainButton.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExplainButton.Location = New System.Drawing.Point(3, 12)
        Me.ExplainButton.Name = "ExplainButton"
        Me.ExplainButton.Size = New System.Drawing.Size(40, 40)
        Me.ExplainButton.TabIndex = 0
        Me.ExplainButton.TabStop = False
        Me.ExplainButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExplainButton.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(620, 1)
        Me.Label1.TabIndex = 1
        '
        'SuperSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(144.0!, 144.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoScrollMargin = New System.Drawing.Size(10, 0)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.ClosePanel)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.ExpandOptionsButton)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.StringSearchButton)
        Me.Controls.Add(Me.Panel9)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "SuperSelect"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(640, 2039)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.miscPanel.ResumeLayout(False)
        Me.miscPanel.PerformLayout()
        Me.miscGB.ResumeLayout(False)
        Me.miscGB.PerformLayout()
        Me.Misc_TLP.ResumeLayout(False)
        Me.Misc_TLP.PerformLayout()
        Me.cellColorTLP.ResumeLayout(False)
        Me.cellColorTLP.PerformLayout()
        Me.fontColorTLP.ResumeLayout(False)
        Me.fontColorTLP.PerformLayout()
        Me.indentationTLP.ResumeLayout(False)
        Me.indentationTLP.PerformLayout()
        CType(Me.indentationNB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.outlinePanel.ResumeLayout(False)
        Me.outlinePanel.PerformLayout()
        Me.outlineGB.ResumeLayout(False)
        Me.outlineGB.PerformLayout()
        Me.OutlineTLP.ResumeLayout(False)
        Me.OutlineTLP.PerformLayout()
        Me.colOutlineTLP.ResumeLayout(False)
        Me.colOutlineTLP.PerformLayout()
        Me.rowOutlineTLP.ResumeLayout(False)
        Me.rowOutlineTLP.PerformLayout()
        Me.sizePanel.ResumeLayout(False)
        Me.sizePanel.PerformLayout()
        Me.sizeGB.ResumeLayout(False)
        Me.sizeGB.PerformLayout()
        Me.SizeTLP.ResumeLayout(False)
        Me.SizeTLP.PerformLayout()
        Me.colWidthTLP.ResumeLayout(False)
        Me.colWidthTLP.PerformLayout()
        CType(Me.colWidthNB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.rowHeightTLP.ResumeLayout(False)
        Me.rowHeightTLP.PerformLayout()
        CType(Me.rowHeightNB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.everyNPanel.ResumeLayout(False)
        Me.everyNPanel.PerformLayout()
        Me.everyNGB.ResumeLayout(False)
        Me.everyNGB.PerformLayout()
        Me.EveryNTLP.ResumeLayout(False)
        Me.EveryNTLP.PerformLayout()
        Me.colNTLP.ResumeLayout(False)
        Me.colNTLP.PerformLayout()
        CType(Me.colNNB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.rowNTLP.ResumeLayout(False)
        Me.rowNTLP.PerformLayout()
        CType(Me.RowNNB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.searchRangeTLP.ResumeLayout(False)
        Me.searchRangeTLP.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ClosePanel.ResumeLayout(False)
        Me.ClosePanel.PerformLayout()
        Me.CloseTLP.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
