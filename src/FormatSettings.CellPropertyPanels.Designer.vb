Partial Class FormatSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()

        RowHeightNB.TabIndex = 1
        RowHeightNB.Value = New Decimal(New Integer() {409, 0, 0, 0})
        '
        'rowHeightChk
        '
        rowHeightChk.AutoSize = True
        rowHeightChk.Dock = System.Windows.Forms.DockStyle.Fill
        rowHeightChk.Location = New System.Drawing.Point(3, 3)
        rowHeightChk.Name = "rowHeightChk"
        rowHeightChk.Size = New System.Drawing.Size(411, 29)
        rowHeightChk.TabIndex = 0
        rowHeightChk.Text = "Row height"
        rowHeightChk.UseVisualStyleBackColor = True
        '
        'colWidthChk
        '
        colWidthChk.AutoSize = True
        colWidthChk.Dock = System.Windows.Forms.DockStyle.Fill
        colWidthChk.Location = New System.Drawing.Point(3, 38)
        colWidthChk.Name = "colWidthChk"
        colWidthChk.Size = New System.Drawing.Size(411, 30)
        colWidthChk.TabIndex = 2
        colWidthChk.Text = "Column width"
        colWidthChk.UseVisualStyleBackColor = True
        '
        'fillPanel
        '
        fillPanel.AutoSize = True
        fillPanel.Controls.Add(Panel32)
        fillPanel.Dock = System.Windows.Forms.DockStyle.Top
        fillPanel.Location = New System.Drawing.Point(0, 1437)
        fillPanel.Name = "fillPanel"
        fillPanel.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        fillPanel.Size = New System.Drawing.Size(626, 213)
        fillPanel.TabIndex = 4
        fillPanel.Visible = False
        '
        'Panel32
        '
        Panel32.AutoSize = True
        Panel32.Controls.Add(Panel7)
        Panel32.Controls.Add(FillChk)
        Panel32.Dock = System.Windows.Forms.DockStyle.Top
        Panel32.Location = New System.Drawing.Point(15, 0)
        Panel32.Name = "Panel32"
        Panel32.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Panel32.Size = New System.Drawing.Size(596, 213)
        Panel32.TabIndex = 34
        '
        'Panel7
        '
        Panel7.AutoSize = True
        Panel7.Controls.Add(TableLayoutPanel6)
        Panel7.Controls.Add(FillChangeChk)
        Panel7.Controls.Add(FillHasItemChk)
        Panel7.Controls.Add(FillRemoveChk)
        Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Panel7.Location = New System.Drawing.Point(3, 27)
        Panel7.Name = "Panel7"
        Panel7.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Panel7.Size = New System.Drawing.Size(590, 186)
        Panel7.TabIndex = 1
        Panel7.Visible = False
        '
        'TableLayoutPanel6
        '
        TableLayoutPanel6.AutoSize = True
        TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel6.ColumnCount = 2
        TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel6.Controls.Add(FillColorChk, 0, 0)
        TableLayoutPanel6.Controls.Add(FillColorCB, 1, 0)
        TableLayoutPanel6.Controls.Add(FillPatternColorChk, 0, 1)
        TableLayoutPanel6.Controls.Add(FillPatternStyleChk, 0, 2)
        TableLayoutPanel6.Controls.Add(FillPatternColorCB, 1, 1)
        TableLayoutPanel6.Controls.Add(FillPatternStyleCB, 1, 2)
        TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        TableLayoutPanel6.Location = New System.Drawing.Point(30, 81)
        TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        TableLayoutPanel6.RowCount = 3
        TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel6.Size = New System.Drawing.Size(560, 105)
        TableLayoutPanel6.TabIndex = 3
        TableLayoutPanel6.Visible = False
        '
        'FillColorChk
        '
        FillColorChk.AutoSize = True
        FillColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        FillColorChk.Location = New System.Drawing.Point(30, 0)
        FillColorChk.Margin = New System.Windows.Forms.Padding(0)
        FillColorChk.Name = "FillColorChk"
        FillColorChk.Size = New System.Drawing.Size(265, 35)
        FillColorChk.TabIndex = 0
        FillColorChk.Text = "Color"
        FillColorChk.UseVisualStyleBackColor = True
        '
        'FillColorCB
        '
        FillColorCB.Cursor = System.Windows.Forms.Cursors.Default
        FillColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        FillColorCB.FormattingEnabled = True
        FillColorCB.Location = New System.Drawing.Point(298, 3)
        FillColorCB.Name = "FillColorCB"
        FillColorCB.Size = New System.Drawing.Size(259, 29)
        FillColorCB.TabIndex = 1
        '
        'FillPatternColorChk
        '
        FillPatternColorChk.AutoSize = True
        FillPatternColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        FillPatternColorChk.Location = New System.Drawing.Point(30, 35)
        FillPatternColorChk.Margin = New System.Windows.Forms.Padding(0)
        FillPatternColorChk.Name = "FillPatternColorChk"
        FillPatternColorChk.Size = New System.Drawing.Size(265, 35)
        FillPatternColorChk.TabIndex = 2
        FillPatternColorChk.Text = "Pattern color"
        FillPatternColorChk.UseVisualStyleBackColor = True
        '
        'FillPatternStyleChk
        '
        FillPatternStyleChk.AutoSize = True
        FillPatternStyleChk.Dock = System.Windows.Forms.DockStyle.Fill
        FillPatternStyleChk.Location = New System.Drawing.Point(30, 70)
        FillPatternStyleChk.Margin = New System.Windows.Forms.Padding(0)
        FillPatternStyleChk.Name = "FillPatternStyleChk"
        FillPatternStyleChk.Size = New System.Drawing.Size(265, 35)
        FillPatternStyleChk.TabIndex = 4
        FillPatternStyleChk.Text = "Pattern style"
        FillPatternStyleChk.UseVisualStyleBackColor = True
        '
        'FillPatternColorCB
        '
        FillPatternColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        FillPatternColorCB.FormattingEnabled = True
        FillPatternColorCB.Location = New System.Drawing.Point(298, 38)
        FillPatternColorCB.Name = "FillPatternColorCB"
        FillPatternColorCB.Size = New System.Drawing.Size(259, 29)
        FillPatternColorCB.TabIndex = 3
        '
        'FillPatternStyleCB
        '
        FillPatternStyleCB.Dock = System.Windows.Forms.DockStyle.Fill
        FillPatternStyleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        FillPatternStyleCB.FormattingEnabled = True
        FillPatternStyleCB.Location = New System.Drawing.Point(298, 73)
        FillPatternStyleCB.Name = "FillPatternStyleCB"
        FillPatternStyleCB.Size = New System.Drawing.Size(259, 29)
        FillPatternStyleCB.TabIndex = 5
        '
        'FillChangeChk
        '
        FillChangeChk.AutoSize = True
        FillChangeChk.Checked = True
        FillChangeChk.Dock = System.Windows.Forms.DockStyle.Top
        FillChangeChk.Location = New System.Drawing.Point(30, 54)
        FillChangeChk.Name = "FillChangeChk"
        FillChangeChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        FillChangeChk.Size = New System.Drawing.Size(560, 27)
        FillChangeChk.TabIndex = 2
        FillChangeChk.TabStop = True
        FillChangeChk.Text = "Change element only if it exists"
        FillChangeChk.UseVisualStyleBackColor = True
        '
        'FillHasItemChk
        '
        FillHasItemChk.AutoSize = True
        FillHasItemChk.Dock = System.Windows.Forms.DockStyle.Top
        FillHasItemChk.Location = New System.Drawing.Point(30, 27)
        FillHasItemChk.Name = "FillHasItemChk"
        FillHasItemChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        FillHasItemChk.Size = New System.Drawing.Size(560, 27)
        FillHasItemChk.TabIndex = 1
        FillHasItemChk.TabStop = True
        FillHasItemChk.Text = "Add element and change"
        FillHasItemChk.UseVisualStyleBackColor = True
        '
        'FillRemoveChk
        '
        FillRemoveChk.AutoSize = True
        FillRemoveChk.Dock = System.Windows.Forms.DockStyle.Top
        FillRemoveChk.Location = New System.Drawing.Point(30, 0)
        FillRemoveChk.Name = "FillRemoveChk"
        FillRemoveChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        FillRemoveChk.Size = New System.Drawing.Size(560, 27)
        FillRemoveChk.TabIndex = 0
        FillRemoveChk.TabStop = True
        FillRemoveChk.Text = "Remove element"
        FillRemoveChk.UseVisualStyleBackColor = True
        '
        'FillChk
        '
        FillChk.AutoSize = True
        FillChk.Dock = System.Windows.Forms.DockStyle.Top
        FillChk.Location = New System.Drawing.Point(3, 0)
        FillChk.Name = "FillChk"
        FillChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        FillChk.Size = New System.Drawing.Size(590, 27)
        FillChk.TabIndex = 0
        FillChk.Text = "  Apply changes"
        FillChk.UseVisualStyleBackColor = True
        '
        'outlinePanel
        '
        outlinePanel.AutoSize = True
        outlinePanel.Controls.Add(Panel17)
        outlinePanel.Controls.Add(Outline_Right_Button)
        outlinePanel.Controls.Add(Panel11)
        outlinePanel.Controls.Add(Outline_Left_Button)
        outlinePanel.Controls.Add(Panel23)
        outlinePanel.Controls.Add(Outline_Bottom_Button)
        outlinePanel.Controls.Add(Panel21)
        outlinePanel.Controls.Add(Outline_Top_Button)
        outlinePanel.Dock = System.Windows.Forms.DockStyle.Top
        outlinePanel.Location = New System.Drawing.Point(0, 525)
        outlinePanel.Name = "outlinePanel"
        outlinePanel.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        outlinePanel.Size = New System.Drawing.Size(626, 912)
        outlinePanel.TabIndex = 3
        outlinePanel.Visible = False
        '
        'Panel17
        '
        Panel17.AutoSize = True
        Panel17.Controls.Add(Panel5)
        Panel17.Controls.Add(OutlineRightChk)
        Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Panel17.Location = New System.Drawing.Point(15, 716)
        Panel17.Name = "Panel17"
        Panel17.Padding = New System.Windows.Forms.Padding(20, 9, 10, 9)
        Panel17.Size = New System.Drawing.Size(596, 196)
        Panel17.TabIndex = 7
        Panel17.Visible = False
        '
        'Panel5
        '
        Panel5.AutoSize = True
        Panel5.Controls.Add(TableLayoutPanel16)
        Panel5.Controls.Add(OutlineRightChangeChk)
        Panel5.Controls.Add(OutlineRightHasItemChk)
        Panel5.Controls.Add(OutlineRightRemoveChk)
        Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Panel5.Location = New System.Drawing.Point(20, 36)
        Panel5.Name = "Panel5"
        Panel5.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Panel5.Size = New System.Drawing.Size(566, 151)
        Panel5.TabIndex = 1
        Panel5.Visible = False
        '
        'TableLayoutPanel16
        '
        TableLayoutPanel16.AutoSize = True
        TableLayoutPanel16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel16.ColumnCount = 2
        TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel16.Controls.Add(OutlineRightColorChk, 0, 0)
        TableLayoutPanel16.Controls.Add(OutlineRightStyleChk, 0, 1)
        TableLayoutPanel16.Controls.Add(OutlineRightColorCB, 1, 0)
        TableLayoutPanel16.Controls.Add(OutlineRightStyleCB, 1, 1)
        TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel16.Location = New System.Drawing.Point(30, 81)
        TableLayoutPanel16.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel16.Name = "TableLayoutPanel16"
        TableLayoutPanel16.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        TableLayoutPanel16.RowCount = 2
        TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel16.Size = New System.Drawing.Size(536, 70)
        TableLayoutPanel16.TabIndex = 3
        TableLayoutPanel16.Visible = False
        '
        'OutlineRightColorChk
        '
        OutlineRightColorChk.AutoSize = True
        OutlineRightColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineRightColorChk.Location = New System.Drawing.Point(33, 3)
        OutlineRightColorChk.Name = "OutlineRightColorChk"
        OutlineRightColorChk.Size = New System.Drawing.Size(247, 29)
        OutlineRightColorChk.TabIndex = 0
        OutlineRightColorChk.Text = "Color"
        OutlineRightColorChk.UseVisualStyleBackColor = True
        '
        'OutlineRightStyleChk
        '
        OutlineRightStyleChk.AutoSize = True
        OutlineRightStyleChk.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineRightStyleChk.Location = New System.Drawing.Point(33, 38)
        OutlineRightStyleChk.Name = "OutlineRightStyleChk"
        OutlineRightStyleChk.Size = New System.Drawing.Size(247, 29)
        OutlineRightStyleChk.TabIndex = 2
        OutlineRightStyleChk.Text = "Style"
        OutlineRightStyleChk.UseVisualStyleBackColor = True
        '
        'OutlineRightColorCB
        '
        OutlineRightColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineRightColorCB.FormattingEnabled = True
        OutlineRightColorCB.Location = New System.Drawing.Point(286, 3)
        OutlineRightColorCB.Name = "OutlineRightColorCB"
        OutlineRightColorCB.Size = New System.Drawing.Size(247, 29)
        OutlineRightColorCB.TabIndex = 1
        '
        'OutlineRightStyleCB
        '
        OutlineRightStyleCB.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineRightStyleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        OutlineRightStyleCB.FormattingEnabled = True
        OutlineRightStyleCB.Location = New System.Drawing.Point(286, 38)
        OutlineRightStyleCB.Name = "OutlineRightStyleCB"
        OutlineRightStyleCB.Size = New System.Drawing.Size(247, 29)
        OutlineRightStyleCB.TabIndex = 3
        '
        'OutlineRightChangeChk
        '
        OutlineRightChangeChk.AutoSize = True
        OutlineRightChangeChk.Checked = True
        OutlineRightChangeChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineRightChangeChk.Location = New System.Drawing.Point(30, 54)
        OutlineRightChangeChk.Name = "OutlineRightChangeChk"
        OutlineRightChangeChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineRightChangeChk.Size = New System.Drawing.Size(536, 27)
        OutlineRightChangeChk.TabIndex = 2
        OutlineRightChangeChk.TabStop = True
        OutlineRightChangeChk.Text = "Change element only if it exists"
        OutlineRightChangeChk.UseVisualStyleBackColor = True
        '
        'OutlineRightHasItemChk
        '
        OutlineRightHasItemChk.AutoSize = True
        OutlineRightHasItemChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineRightHasItemChk.Location = New System.Drawing.Point(30, 27)
        OutlineRightHasItemChk.Name = "OutlineRightHasItemChk"
        OutlineRightHasItemChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineRightHasItemChk.Size = New System.Drawing.Size(536, 27)
        OutlineRightHasItemChk.TabIndex = 1
        OutlineRightHasItemChk.TabStop = True
        OutlineRightHasItemChk.Text = "Add element and change"
        OutlineRightHasItemChk.UseVisualStyleBackColor = True
        '
        'OutlineRightRemoveChk
        '
        OutlineRightRemoveChk.AutoSize = True
        OutlineRightRemoveChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineRightRemoveChk.Location = New System.Drawing.Point(30, 0)
        OutlineRightRemoveChk.Name = "OutlineRightRemoveChk"
        OutlineRightRemoveChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineRightRemoveChk.Size = New System.Drawing.Size(536, 27)
        OutlineRightRemoveChk.TabIndex = 0
        OutlineRightRemoveChk.TabStop = True
        OutlineRightRemoveChk.Text = "Remove element"
        OutlineRightRemoveChk.UseVisualStyleBackColor = True
        '
        'OutlineRightChk
        '
        OutlineRightChk.AutoSize = True
        OutlineRightChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineRightChk.Location = New System.Drawing.Point(20, 9)
        OutlineRightChk.Name = "OutlineRightChk"
        OutlineRightChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineRightChk.Size = New System.Drawing.Size(566, 27)
        OutlineRightChk.TabIndex = 0
        OutlineRightChk.Text = "  Apply changes"
        OutlineRightChk.UseVisualStyleBackColor = True
        '
        'Outline_Right_Button
        '
        Outline_Right_Button.BackColor = System.Drawing.Color.Transparent
        Outline_Right_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Outline_Right_Button.Dock = System.Windows.Forms.DockStyle.Top
        Outline_Right_Button.FlatAppearance.BorderSize = 0
        Outline_Right_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Outline_Right_Button.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Outline_Right_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Outline_Right_Button.Location = New System.Drawing.Point(15, 684)
        Outline_Right_Button.Margin = New System.Windows.Forms.Padding(0)
        Outline_Right_Button.Name = "Outline_Right_Button"
        Outline_Right_Button.Size = New System.Drawing.Size(596, 32)
        Outline_Right_Button.TabIndex = 6
        Outline_Right_Button.Text = "  Right"
        Outline_Right_Button.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Outline_Right_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Outline_Right_Button.UseVisualStyleBackColor = False
        '
        'Panel11
        '
        Panel11.AutoSize = True
        Panel11.Controls.Add(Panel4)
        Panel11.Controls.Add(OutlineLeftChk)
        Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Panel11.Location = New System.Drawing.Point(15, 488)
        Panel11.Name = "Panel11"
        Panel11.Padding = New System.Windows.Forms.Padding(20, 9, 10, 9)
        Panel11.Size = New System.Drawing.Size(596, 196)
        Panel11.TabIndex = 5
        Panel11.Visible = False
        '
        'Panel4
        '
        Panel4.AutoSize = True
        Panel4.Controls.Add(TableLayoutPanel13)
        Panel4.Controls.Add(OutlineLeftChangeChk)
        Panel4.Controls.Add(OutlineLeftHasItemChk)
        Panel4.Controls.Add(OutlineLeftRemoveChk)
        Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Panel4.Location = New System.Drawing.Point(20, 36)
        Panel4.Name = "Panel4"
        Panel4.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Panel4.Size = New System.Drawing.Size(566, 151)
        Panel4.TabIndex = 1
        Panel4.Visible = False
        '
        'TableLayoutPanel13
        '
        TableLayoutPanel13.AutoSize = True
        TableLayoutPanel13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel13.ColumnCount = 2
        TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel13.Controls.Add(OutlineLeftColorChk, 0, 0)
        TableLayoutPanel13.Controls.Add(OutlineLeftStyleChk, 0, 1)
        TableLayoutPanel13.Controls.Add(OutlineLeftColorCB, 1, 0)
        TableLayoutPanel13.Controls.Add(OutlineLeftStyleCB, 1, 1)
        TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel13.Location = New System.Drawing.Point(30, 81)
        TableLayoutPanel13.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel13.Name = "TableLayoutPanel13"
        TableLayoutPanel13.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        TableLayoutPanel13.RowCount = 2
        TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel13.Size = New System.Drawing.Size(536, 70)
        TableLayoutPanel13.TabIndex = 3
        TableLayoutPanel13.Visible = False
        '
        'OutlineLeftColorChk
        '
        OutlineLeftColorChk.AutoSize = True
        OutlineLeftColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineLeftColorChk.Location = New System.Drawing.Point(33, 3)
        OutlineLeftColorChk.Name = "OutlineLeftColorChk"
        OutlineLeftColorChk.Size = New System.Drawing.Size(247, 29)
        OutlineLeftColorChk.TabIndex = 0
        OutlineLeftColorChk.Text = "Color"
        OutlineLeftColorChk.UseVisualStyleBackColor = True
        '
        'OutlineLeftStyleChk
        '
        OutlineLeftStyleChk.AutoSize = True
        OutlineLeftStyleChk.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineLeftStyleChk.Location = New System.Drawing.Point(33, 38)
        OutlineLeftStyleChk.Name = "OutlineLeftStyleChk"
        OutlineLeftStyleChk.Size = New System.Drawing.Size(247, 29)
        OutlineLeftStyleChk.TabIndex = 2
        OutlineLeftStyleChk.Text = "Style"
        OutlineLeftStyleChk.UseVisualStyleBackColor = True
        '
        'OutlineLeftColorCB
        '
        OutlineLeftColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineLeftColorCB.FormattingEnabled = True
        OutlineLeftColorCB.Location = New System.Drawing.Point(286, 3)
        OutlineLeftColorCB.Name = "OutlineLeftColorCB"
        OutlineLeftColorCB.Size = New System.Drawing.Size(247, 29)
        OutlineLeftColorCB.TabIndex = 1
        '
        'OutlineLeftStyleCB
        '
        OutlineLeftStyleCB.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineLeftStyleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        OutlineLeftStyleCB.FormattingEnabled = True
        OutlineLeftStyleCB.Location = New System.Drawing.Point(286, 38)
        OutlineLeftStyleCB.Name = "OutlineLeftStyleCB"
        OutlineLeftStyleCB.Size = New System.Drawing.Size(247, 29)
        OutlineLeftStyleCB.TabIndex = 3
        '
        'OutlineLeftChangeChk
        '
        OutlineLeftChangeChk.AutoSize = True
        OutlineLeftChangeChk.Checked = True
        OutlineLeftChangeChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineLeftChangeChk.Location = New System.Drawing.Point(30, 54)
        OutlineLeftChangeChk.Name = "OutlineLeftChangeChk"
        OutlineLeftChangeChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineLeftChangeChk.Size = New System.Drawing.Size(536, 27)
        OutlineLeftChangeChk.TabIndex = 2
        OutlineLeftChangeChk.TabStop = True
        OutlineLeftChangeChk.Text = "Change element only if it exists"
        OutlineLeftChangeChk.UseVisualStyleBackColor = True
        '
        'OutlineLeftHasItemChk
        '
        OutlineLeftHasItemChk.AutoSize = True
        OutlineLeftHasItemChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineLeftHasItemChk.Location = New System.Drawing.Point(30, 27)
        OutlineLeftHasItemChk.Name = "OutlineLeftHasItemChk"
        OutlineLeftHasItemChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineLeftHasItemChk.Size = New System.Drawing.Size(536, 27)
        OutlineLeftHasItemChk.TabIndex = 1
        OutlineLeftHasItemChk.TabStop = True
        OutlineLeftHasItemChk.Text = "Add element and change"
        OutlineLeftHasItemChk.UseVisualStyleBackColor = True
        '
        'OutlineLeftRemoveChk
        '
        OutlineLeftRemoveChk.AutoSize = True
        OutlineLeftRemoveChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineLeftRemoveChk.Location = New System.Drawing.Point(30, 0)
        OutlineLeftRemoveChk.Name = "OutlineLeftRemoveChk"
        OutlineLeftRemoveChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineLeftRemoveChk.Size = New System.Drawing.Size(536, 27)
        OutlineLeftRemoveChk.TabIndex = 0
        OutlineLeftRemoveChk.TabStop = True
        OutlineLeftRemoveChk.Text = "Remove element"
        OutlineLeftRemoveChk.UseVisualStyleBackColor = True
        '
        'OutlineLeftChk
        '
        OutlineLeftChk.AutoSize = True
        OutlineLeftChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineLeftChk.Location = New System.Drawing.Point(20, 9)
        OutlineLeftChk.Name = "OutlineLeftChk"
        OutlineLeftChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineLeftChk.Size = New System.Drawing.Size(566, 27)
        OutlineLeftChk.TabIndex = 0
        OutlineLeftChk.Text = "  Apply changes"
        OutlineLeftChk.UseVisualStyleBackColor = True
        '
        'Outline_Left_Button
        '
        Outline_Left_Button.BackColor = System.Drawing.Color.Transparent
        Outline_Left_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Outline_Left_Button.Dock = System.Windows.Forms.DockStyle.Top
        Outline_Left_Button.FlatAppearance.BorderSize = 0
        Outline_Left_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Outline_Left_Button.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Outline_Left_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Outline_Left_Button.Location = New System.Drawing.Point(15, 456)
        Outline_Left_Button.Margin = New System.Windows.Forms.Padding(0)
        Outline_Left_Button.Name = "Outline_Left_Button"
        Outline_Left_Button.Size = New System.Drawing.Size(596, 32)
        Outline_Left_Button.TabIndex = 4
        Outline_Left_Button.Text = "  Left"
        Outline_Left_Button.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Outline_Left_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Outline_Left_Button.UseVisualStyleBackColor = False
        '
        'Panel23
        '
        Panel23.AutoSize = True
        Panel23.Controls.Add(Panel6)
        Panel23.Controls.Add(OutlineBottomChk)
        Panel23.Dock = System.Windows.Forms.DockStyle.Top
        Panel23.Location = New System.Drawing.Point(15, 260)
        Panel23.Name = "Panel23"
        Panel23.Padding = New System.Windows.Forms.Padding(20, 9, 10, 9)
        Panel23.Size = New System.Drawing.Size(596, 196)
        Panel23.TabIndex = 3
        Panel23.Visible = False
        '
        'Panel6
        '
        Panel6.AutoSize = True
        Panel6.Controls.Add(TableLayoutPanel22)
        Panel6.Controls.Add(OutlineBottomChangeChk)
        Panel6.Controls.Add(OutlineBottomHasItemChk)
        Panel6.Controls.Add(OutlineBottomRemoveChk)
        Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Panel6.Location = New System.Drawing.Point(20, 36)
        Panel6.Name = "Panel6"
        Panel6.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Panel6.Size = New System.Drawing.Size(566, 151)
        Panel6.TabIndex = 1
        Panel6.Visible = False
        '
        'TableLayoutPanel22
        '
        TableLayoutPanel22.AutoSize = True
        TableLayoutPanel22.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel22.ColumnCount = 2
        TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel22.Controls.Add(OutlineBottomColorChk, 0, 0)
        TableLayoutPanel22.Controls.Add(OutlineBottomStyleChk, 0, 1)
        TableLayoutPanel22.Controls.Add(OutlineBottomColorCB, 1, 0)
        TableLayoutPanel22.Controls.Add(OutlineBottomStyleCB, 1, 1)
        TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel22.Location = New System.Drawing.Point(30, 81)
        TableLayoutPanel22.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel22.Name = "TableLayoutPanel22"
        TableLayoutPanel22.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        TableLayoutPanel22.RowCount = 2
        TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel22.Size = New System.Drawing.Size(536, 70)
        TableLayoutPanel22.TabIndex = 3
        TableLayoutPanel22.Visible = False
        '
        'OutlineBottomColorChk
        '
        OutlineBottomColorChk.AutoSize = True
        OutlineBottomColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineBottomColorChk.Location = New System.Drawing.Point(33, 3)
        OutlineBottomColorChk.Name = "OutlineBottomColorChk"
        OutlineBottomColorChk.Size = New System.Drawing.Size(247, 29)
        OutlineBottomColorChk.TabIndex = 0
        OutlineBottomColorChk.Text = "Color"
        OutlineBottomColorChk.UseVisualStyleBackColor = True
        '
        'OutlineBottomStyleChk
        '
        OutlineBottomStyleChk.AutoSize = True
        OutlineBottomStyleChk.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineBottomStyleChk.Location = New System.Drawing.Point(33, 38)
        OutlineBottomStyleChk.Name = "OutlineBottomStyleChk"
        OutlineBottomStyleChk.Size = New System.Drawing.Size(247, 29)
        OutlineBottomStyleChk.TabIndex = 2
        OutlineBottomStyleChk.Text = "Style"
        OutlineBottomStyleChk.UseVisualStyleBackColor = True
        '
        'OutlineBottomColorCB
        '
        OutlineBottomColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineBottomColorCB.FormattingEnabled = True
        OutlineBottomColorCB.Location = New System.Drawing.Point(286, 3)
        OutlineBottomColorCB.Name = "OutlineBottomColorCB"
        OutlineBottomColorCB.Size = New System.Drawing.Size(247, 29)
        OutlineBottomColorCB.TabIndex = 1
        '
        'OutlineBottomStyleCB
        '
        OutlineBottomStyleCB.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineBottomStyleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        OutlineBottomStyleCB.FormattingEnabled = True
        OutlineBottomStyleCB.Location = New System.Drawing.Point(286, 38)
        OutlineBottomStyleCB.Name = "OutlineBottomStyleCB"
        OutlineBottomStyleCB.Size = New System.Drawing.Size(247, 29)
        OutlineBottomStyleCB.TabIndex = 3
        '
        'OutlineBottomChangeChk
        '
        OutlineBottomChangeChk.AutoSize = True
        OutlineBottomChangeChk.Checked = True
        OutlineBottomChangeChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineBottomChangeChk.Location = New System.Drawing.Point(30, 54)
        OutlineBottomChangeChk.Name = "OutlineBottomChangeChk"
        OutlineBottomChangeChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineBottomChangeChk.Size = New System.Drawing.Size(536, 27)
        OutlineBottomChangeChk.TabIndex = 2
        OutlineBottomChangeChk.TabStop = True
        OutlineBottomChangeChk.Text = "Change element only if it exists"
        OutlineBottomChangeChk.UseVisualStyleBackColor = True
        '
        'OutlineBottomHasItemChk
        '
        OutlineBottomHasItemChk.AutoSize = True
        OutlineBottomHasItemChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineBottomHasItemChk.Location = New System.Drawing.Point(30, 27)
        OutlineBottomHasItemChk.Name = "OutlineBottomHasItemChk"
        OutlineBottomHasItemChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineBottomHasItemChk.Size = New System.Drawing.Size(536, 27)
        OutlineBottomHasItemChk.TabIndex = 1
        OutlineBottomHasItemChk.TabStop = True
        OutlineBottomHasItemChk.Text = "Add element and change"
        OutlineBottomHasItemChk.UseVisualStyleBackColor = True
        '
        'OutlineBottomRemoveChk
        '
        OutlineBottomRemoveChk.AutoSize = True
        OutlineBottomRemoveChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineBottomRemoveChk.Location = New System.Drawing.Point(30, 0)
        OutlineBottomRemoveChk.Name = "OutlineBottomRemoveChk"
        OutlineBottomRemoveChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineBottomRemoveChk.Size = New System.Drawing.Size(536, 27)
        OutlineBottomRemoveChk.TabIndex = 0
        OutlineBottomRemoveChk.TabStop = True
        OutlineBottomRemoveChk.Text = "Remove element"
        OutlineBottomRemoveChk.UseVisualStyleBackColor = True
        '
        'OutlineBottomChk
        '
        OutlineBottomChk.AutoSize = True
        OutlineBottomChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineBottomChk.Location = New System.Drawing.Point(20, 9)
        OutlineBottomChk.Name = "OutlineBottomChk"
        OutlineBottomChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineBottomChk.Size = New System.Drawing.Size(566, 27)
        OutlineBottomChk.TabIndex = 0
        OutlineBottomChk.Text = "  Apply changes"
        OutlineBottomChk.UseVisualStyleBackColor = True
        '
        'Outline_Bottom_Button
        '
        Outline_Bottom_Button.BackColor = System.Drawing.Color.Transparent
        Outline_Bottom_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Outline_Bottom_Button.Dock = System.Windows.Forms.DockStyle.Top
        Outline_Bottom_Button.FlatAppearance.BorderSize = 0
        Outline_Bottom_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Outline_Bottom_Button.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Outline_Bottom_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Outline_Bottom_Button.Location = New System.Drawing.Point(15, 228)
        Outline_Bottom_Button.Margin = New System.Windows.Forms.Padding(0)
        Outline_Bottom_Button.Name = "Outline_Bottom_Button"
        Outline_Bottom_Button.Size = New System.Drawing.Size(596, 32)
        Outline_Bottom_Button.TabIndex = 2
        Outline_Bottom_Button.Text = "  Bottom"
        Outline_Bottom_Button.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Outline_Bottom_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Outline_Bottom_Button.UseVisualStyleBackColor = False
        '
        'Panel21
        '
        Panel21.AutoSize = True
        Panel21.Controls.Add(Panel3)
        Panel21.Controls.Add(OutlineTopChk)
        Panel21.Dock = System.Windows.Forms.DockStyle.Top
        Panel21.Location = New System.Drawing.Point(15, 32)
        Panel21.Name = "Panel21"
        Panel21.Padding = New System.Windows.Forms.Padding(20, 9, 10, 9)
        Panel21.Size = New System.Drawing.Size(596, 196)
        Panel21.TabIndex = 1
        Panel21.Visible = False
        '
        'Panel3
        '
        Panel3.AutoSize = True
        Panel3.Controls.Add(TableLayoutPanel19)
        Panel3.Controls.Add(OutlineTopChangeChk)
        Panel3.Controls.Add(OutlineTopHasItemChk)
        Panel3.Controls.Add(OutlineTopRemoveChk)
        Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Panel3.Location = New System.Drawing.Point(20, 36)
        Panel3.Name = "Panel3"
        Panel3.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        Panel3.Size = New System.Drawing.Size(566, 151)
        Panel3.TabIndex = 1
        Panel3.Visible = False
        '
        'TableLayoutPanel19
        '
        TableLayoutPanel19.AutoSize = True
        TableLayoutPanel19.ColumnCount = 2
        TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel19.Controls.Add(OutlineTopColorChk, 0, 0)
        TableLayoutPanel19.Controls.Add(OutlineTopStyleChk, 0, 1)
        TableLayoutPanel19.Controls.Add(OutlineTopColorCB, 1, 0)
        TableLayoutPanel19.Controls.Add(OutlineTopStyleCB, 1, 1)
        TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel19.Location = New System.Drawing.Point(30, 81)
        TableLayoutPanel19.Margin = New System.Windows.Forms.Padding(0)
        TableLayoutPanel19.Name = "TableLayoutPanel19"
        TableLayoutPanel19.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        TableLayoutPanel19.RowCount = 2
        TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel19.Size = New System.Drawing.Size(536, 70)
        TableLayoutPanel19.TabIndex = 3
        TableLayoutPanel19.Visible = False
        '
        'OutlineTopColorChk
        '
        OutlineTopColorChk.AutoSize = True
        OutlineTopColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineTopColorChk.Location = New System.Drawing.Point(33, 3)
        OutlineTopColorChk.Name = "OutlineTopColorChk"
        OutlineTopColorChk.Size = New System.Drawing.Size(247, 29)
        OutlineTopColorChk.TabIndex = 0
        OutlineTopColorChk.Text = "Color"
        OutlineTopColorChk.UseVisualStyleBackColor = True
        '
        'OutlineTopStyleChk
        '
        OutlineTopStyleChk.AutoSize = True
        OutlineTopStyleChk.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineTopStyleChk.Location = New System.Drawing.Point(33, 38)
        OutlineTopStyleChk.Name = "OutlineTopStyleChk"
        OutlineTopStyleChk.Size = New System.Drawing.Size(247, 29)
        OutlineTopStyleChk.TabIndex = 2
        OutlineTopStyleChk.Text = "Style"
        OutlineTopStyleChk.UseVisualStyleBackColor = True
        '
        'OutlineTopColorCB
        '
        OutlineTopColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineTopColorCB.FormattingEnabled = True
        OutlineTopColorCB.Location = New System.Drawing.Point(286, 3)
        OutlineTopColorCB.Name = "OutlineTopColorCB"
        OutlineTopColorCB.Size = New System.Drawing.Size(247, 29)
        OutlineTopColorCB.TabIndex = 1
        '
        'OutlineTopStyleCB
        '
        OutlineTopStyleCB.Dock = System.Windows.Forms.DockStyle.Fill
        OutlineTopStyleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        OutlineTopStyleCB.FormattingEnabled = True
        OutlineTopStyleCB.Location = New System.Drawing.Point(286, 38)
        OutlineTopStyleCB.Name = "OutlineTopStyleCB"
        OutlineTopStyleCB.Size = New System.Drawing.Size(247, 29)
        OutlineTopStyleCB.TabIndex = 3
        '
        'OutlineTopChangeChk
        '
        OutlineTopChangeChk.AutoSize = True
        OutlineTopChangeChk.Checked = True
        OutlineTopChangeChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineTopChangeChk.Location = New System.Drawing.Point(30, 54)
        OutlineTopChangeChk.Name = "OutlineTopChangeChk"
        OutlineTopChangeChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineTopChangeChk.Size = New System.Drawing.Size(536, 27)
        OutlineTopChangeChk.TabIndex = 2
        OutlineTopChangeChk.TabStop = True
        OutlineTopChangeChk.Text = "Change element only if it exists"
        OutlineTopChangeChk.UseVisualStyleBackColor = True
        '
        'OutlineTopHasItemChk
        '
        OutlineTopHasItemChk.AutoSize = True
        OutlineTopHasItemChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineTopHasItemChk.Location = New System.Drawing.Point(30, 27)
        OutlineTopHasItemChk.Name = "OutlineTopHasItemChk"
        OutlineTopHasItemChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineTopHasItemChk.Size = New System.Drawing.Size(536, 27)
        OutlineTopHasItemChk.TabIndex = 1
        OutlineTopHasItemChk.TabStop = True
        OutlineTopHasItemChk.Text = "Add element and change"
        OutlineTopHasItemChk.UseVisualStyleBackColor = True
        '
        'OutlineTopRemoveChk
        '
        OutlineTopRemoveChk.AutoSize = True
        OutlineTopRemoveChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineTopRemoveChk.Location = New System.Drawing.Point(30, 0)
        OutlineTopRemoveChk.Name = "OutlineTopRemoveChk"
        OutlineTopRemoveChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineTopRemoveChk.Size = New System.Drawing.Size(536, 27)
        OutlineTopRemoveChk.TabIndex = 0
        OutlineTopRemoveChk.TabStop = True
        OutlineTopRemoveChk.Text = "Remove element"
        OutlineTopRemoveChk.UseVisualStyleBackColor = True
        '
        'OutlineTopChk
        '
        OutlineTopChk.AutoSize = True
        OutlineTopChk.Dock = System.Windows.Forms.DockStyle.Top
        OutlineTopChk.Location = New System.Drawing.Point(20, 9)
        OutlineTopChk.Name = "OutlineTopChk"
        OutlineTopChk.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        OutlineTopChk.Size = New System.Drawing.Size(566, 27)
        OutlineTopChk.TabIndex = 0
        OutlineTopChk.Text = "  Apply changes"
        OutlineTopChk.UseVisualStyleBackColor = True
        '
        'Outline_Top_Button
        '
        Outline_Top_Button.BackColor = System.Drawing.Color.Transparent
        Outline_Top_Button.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Outline_Top_Button.Dock = System.Windows.Forms.DockStyle.Top
        Outline_Top_Button.FlatAppearance.BorderSize = 0
        Outline_Top_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Outline_Top_Button.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Outline_Top_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Outline_Top_Button.Location = New System.Drawing.Point(15, 0)
        Outline_Top_Button.Margin = New System.Windows.Forms.Padding(0)
        Outline_Top_Button.Name = "Outline_Top_Button"
        Outline_Top_Button.Size = New System.Drawing.Size(596, 32)
        Outline_Top_Button.TabIndex = 0
        Outline_Top_Button.Text = "  Top"
        Outline_Top_Button.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Outline_Top_Button.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Outline_Top_Button.UseVisualStyleBackColor = False
        '
        'fontPanel
        '
        fontPanel.AutoSize = True
        fontPanel.Controls.Add(TableLayoutPanel5)
        fontPanel.Dock = System.Windows.Forms.DockStyle.Top
        fontPanel.Location = New System.Drawing.Point(0, 280)
        fontPanel.Name = "fontPanel"
        fontPanel.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        fontPanel.Size = New System.Drawing.Size(626, 245)
        fontPanel.TabIndex = 2
        fontPanel.Visible = False
        '
        'TableLayoutPanel5
        '
        TableLayoutPanel5.AutoSize = True
        TableLayoutPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        TableLayoutPanel5.ColumnCount = 2
        TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel5.Controls.Add(FontBoldYes, 1, 1)
        TableLayoutPanel5.Controls.Add(fontBoldChk, 0, 1)
        TableLayoutPanel5.Controls.Add(FontItalicYes, 1, 2)
        TableLayoutPanel5.Controls.Add(FontEffectsCB, 0, 6)
        TableLayoutPanel5.Controls.Add(FontColorChk, 0, 5)
        TableLayoutPanel5.Controls.Add(FontNameChk, 0, 0)
        TableLayoutPanel5.Controls.Add(fontNameCB, 1, 0)
        TableLayoutPanel5.Controls.Add(FontItalicChk, 0, 2)
        TableLayoutPanel5.Controls.Add(FontUnderlineChk, 0, 3)
        TableLayoutPanel5.Controls.Add(FontSizeChk, 0, 4)
        TableLayoutPanel5.Controls.Add(Font_Underline_Combobox, 1, 3)
        TableLayoutPanel5.Controls.Add(fontSizeCB, 1, 4)
        TableLayoutPanel5.Controls.Add(FontColorCB, 1, 5)
        TableLayoutPanel5.Controls.Add(FontEffectsChk, 0, 6)
        TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        TableLayoutPanel5.Location = New System.Drawing.Point(15, 0)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 7
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel5.Size = New System.Drawing.Size(596, 245)
        TableLayoutPanel5.TabIndex = 1
        '
        'FontBoldYes
        '
        FontBoldYes.AutoSize = True
        FontBoldYes.Dock = System.Windows.Forms.DockStyle.Fill
        FontBoldYes.Location = New System.Drawing.Point(301, 38)
        FontBoldYes.Name = "FontBoldYes"
        FontBoldYes.Size = New System.Drawing.Size(292, 29)
        FontBoldYes.TabIndex = 3
        FontBoldYes.Text = "Yes"
        FontBoldYes.UseVisualStyleBackColor = True
        '
        'fontBoldChk
        '
        fontBoldChk.AutoSize = True
        fontBoldChk.Dock = System.Windows.Forms.DockStyle.Fill
        fontBoldChk.Location = New System.Drawing.Point(0, 35)
        fontBoldChk.Margin = New System.Windows.Forms.Padding(0)
        fontBoldChk.Name = "fontBoldChk"
        fontBoldChk.Size = New System.Drawing.Size(298, 35)
        fontBoldChk.TabIndex = 2
        fontBoldChk.Text = "Bold"
        fontBoldChk.UseVisualStyleBackColor = True
        '
        'FontItalicYes
        '
        FontItalicYes.AutoSize = True
        FontItalicYes.Dock = System.Windows.Forms.DockStyle.Fill
        FontItalicYes.Location = New System.Drawing.Point(301, 73)
        FontItalicYes.Name = "FontItalicYes"
        FontItalicYes.Size = New System.Drawing.Size(292, 29)
        FontItalicYes.TabIndex = 5
        FontItalicYes.Text = "Yes"
        FontItalicYes.UseVisualStyleBackColor = True
        '
        'FontEffectsCB
        '
        FontEffectsCB.Dock = System.Windows.Forms.DockStyle.Fill
        FontEffectsCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        FontEffectsCB.FormattingEnabled = True
        FontEffectsCB.Items.AddRange(New Object() {"None", "Strikethrough"})
        FontEffectsCB.Location = New System.Drawing.Point(301, 213)
        FontEffectsCB.Name = "FontEffectsCB"
        FontEffectsCB.Size = New System.Drawing.Size(292, 29)
        FontEffectsCB.TabIndex = 13
        '
        'FontColorChk
        '
        FontColorChk.AutoSize = True
        FontColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        FontColorChk.Location = New System.Drawing.Point(0, 175)
        FontColorChk.Margin = New System.Windows.Forms.Padding(0)
        FontColorChk.Name = "FontColorChk"
        FontColorChk.Size = New System.Drawing.Size(298, 35)
        FontColorChk.TabIndex = 10
        FontColorChk.Text = "Color"
        FontColorChk.UseVisualStyleBackColor = True
        '
        'FontNameChk
        '
        FontNameChk.AutoSize = True
        FontNameChk.Dock = System.Windows.Forms.DockStyle.Fill
        FontNameChk.Location = New System.Drawing.Point(0, 0)
        FontNameChk.Margin = New System.Windows.Forms.Padding(0)
        FontNameChk.Name = "FontNameChk"
        FontNameChk.Size = New System.Drawing.Size(298, 35)
        FontNameChk.TabIndex = 0
        FontNameChk.Text = "Name"
        FontNameChk.UseVisualStyleBackColor = True
        '
        'fontNameCB
        '
        fontNameCB.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        fontNameCB.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        fontNameCB.Dock = System.Windows.Forms.DockStyle.Fill
        fontNameCB.FormattingEnabled = True
        fontNameCB.Location = New System.Drawing.Point(301, 3)
        fontNameCB.Name = "fontNameCB"
        fontNameCB.Size = New System.Drawing.Size(292, 29)
        fontNameCB.TabIndex = 1
        '
        'FontItalicChk
        '
        FontItalicChk.AutoSize = True
        FontItalicChk.Dock = System.Windows.Forms.DockStyle.Fill
        FontItalicChk.Location = New System.Drawing.Point(0, 70)
        FontItalicChk.Margin = New System.Windows.Forms.Padding(0)
        FontItalicChk.Name = "FontItalicChk"
        FontItalicChk.Size = New System.Drawing.Size(298, 35)
        FontItalicChk.TabIndex = 4
        FontItalicChk.Text = "Italic"
        FontItalicChk.UseVisualStyleBackColor = True
        '
        'FontUnderlineChk
        '
        FontUnderlineChk.AutoSize = True
        FontUnderlineChk.Dock = System.Windows.Forms.DockStyle.Fill
        FontUnderlineChk.Location = New System.Drawing.Point(0, 105)
        FontUnderlineChk.Margin = New System.Windows.Forms.Padding(0)
        FontUnderlineChk.Name = "FontUnderlineChk"
        FontUnderlineChk.Size = New System.Drawing.Size(298, 35)
        FontUnderlineChk.TabIndex = 6
        FontUnderlineChk.Text = "Underline"
        FontUnderlineChk.UseVisualStyleBackColor = True
        '
        'FontSizeChk
        '
        FontSizeChk.AutoSize = True
        FontSizeChk.Dock = System.Windows.Forms.DockStyle.Fill
        FontSizeChk.Location = New System.Drawing.Point(0, 140)
        FontSizeChk.Margin = New System.Windows.Forms.Padding(0)
        FontSizeChk.Name = "FontSizeChk"
        FontSizeChk.Size = New System.Drawing.Size(298, 35)
        FontSizeChk.TabIndex = 8
        FontSizeChk.Text = "Size"
        FontSizeChk.UseVisualStyleBackColor = True
        '
        'Font_Underline_Combobox
        '
        Font_Underline_Combobox.Dock = System.Windows.Forms.DockStyle.Fill
        Font_Underline_Combobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Font_Underline_Combobox.FormattingEnabled = True
        Font_Underline_Combobox.Location = New System.Drawing.Point(301, 108)
        Font_Underline_Combobox.Name = "Font_Underline_Combobox"
        Font_Underline_Combobox.Size = New System.Drawing.Size(292, 29)
        Font_Underline_Combobox.TabIndex = 7
        '
        'fontSizeCB
        '
        fontSizeCB.Dock = System.Windows.Forms.DockStyle.Fill
        fontSizeCB.FormattingEnabled = True
        fontSizeCB.Location = New System.Drawing.Point(301, 143)
        fontSizeCB.Name = "fontSizeCB"
        fontSizeCB.Size = New System.Drawing.Size(292, 29)
        fontSizeCB.TabIndex = 9
        '
        'FontColorCB
        '
        FontColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        FontColorCB.FormattingEnabled = True
        FontColorCB.Location = New System.Drawing.Point(301, 178)
        FontColorCB.Name = "FontColorCB"
        FontColorCB.Size = New System.Drawing.Size(292, 29)
        FontColorCB.TabIndex = 11
        '
        'FontEffectsChk
        '
        FontEffectsChk.AutoSize = True
        FontEffectsChk.Dock = System.Windows.Forms.DockStyle.Fill
        FontEffectsChk.Location = New System.Drawing.Point(0, 210)
        FontEffectsChk.Margin = New System.Windows.Forms.Padding(0)
        FontEffectsChk.Name = "FontEffectsChk"
        FontEffectsChk.Size = New System.Drawing.Size(298, 35)
        FontEffectsChk.TabIndex = 12
        FontEffectsChk.Text = "Effects"
        FontEffectsChk.UseVisualStyleBackColor = True
        '
        'alignmentPanel
        '
        alignmentPanel.AutoSize = True
        alignmentPanel.Controls.Add(TableLayoutPanel1)
        alignmentPanel.Dock = System.Windows.Forms.DockStyle.Top
        alignmentPanel.Location = New System.Drawing.Point(0, 35)
        alignmentPanel.Name = "alignmentPanel"
        alignmentPanel.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        alignmentPanel.Size = New System.Drawing.Size(626, 245)
        alignmentPanel.TabIndex = 1
        alignmentPanel.Visible = False
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.AutoSize = True
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel1.Controls.Add(AlignOrientVerticalYes, 1, 6)
        TableLayoutPanel1.Controls.Add(AlignOrientVChk, 0, 6)
        TableLayoutPanel1.Controls.Add(Align_Orient_NumericBox, 1, 5)
        TableLayoutPanel1.Controls.Add(Align_ShrinkToFit_Checkbox, 1, 4)
        TableLayoutPanel1.Controls.Add(Align_Ind_Numeric, 1, 2)
        TableLayoutPanel1.Controls.Add(AlignWTChk, 0, 3)
        TableLayoutPanel1.Controls.Add(AlignHChk, 0, 0)
        TableLayoutPanel1.Controls.Add(AlignHCB, 1, 0)
        TableLayoutPanel1.Controls.Add(AlignVChk, 0, 1)
        TableLayoutPanel1.Controls.Add(AlignIndChk, 0, 2)
        TableLayoutPanel1.Controls.Add(AlignVCB, 1, 1)
        TableLayoutPanel1.Controls.Add(AlignShrinkToFitChk, 0, 4)
        TableLayoutPanel1.Controls.Add(AlignOrientationChk, 0, 5)
        TableLayoutPanel1.Controls.Add(AlignWTYes, 1, 3)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        TableLayoutPanel1.Location = New System.Drawing.Point(15, 0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 7
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        TableLayoutPanel1.Size = New System.Drawing.Size(596, 245)
        TableLayoutPanel1.TabIndex = 1
        '
        'AlignOrientVerticalYes
        '
        AlignOrientVerticalYes.AutoSize = True
        AlignOrientVerticalYes.Dock = System.Windows.Forms.DockStyle.Fill
        AlignOrientVerticalYes.Location = New System.Drawing.Point(301, 213)
        AlignOrientVerticalYes.Name = "AlignOrientVerticalYes"
        AlignOrientVerticalYes.Size = New System.Drawing.Size(292, 29)
        AlignOrientVerticalYes.TabIndex = 13
        AlignOrientVerticalYes.Text = "Yes"
        AlignOrientVerticalYes.UseVisualStyleBackColor = True
        AlignOrientVerticalYes.Visible = False
        '
        'AlignOrientVChk
        '
        AlignOrientVChk.AutoSize = True
        AlignOrientVChk.Dock = System.Windows.Forms.DockStyle.Fill
        AlignOrientVChk.Location = New System.Drawing.Point(0, 210)
        AlignOrientVChk.Margin = New System.Windows.Forms.Padding(0)
        AlignOrientVChk.Name = "AlignOrientVChk"
        AlignOrientVChk.Size = New System.Drawing.Size(298, 35)
        AlignOrientVChk.TabIndex = 12
        AlignOrientVChk.Text = "Orientation (vertical)"
        AlignOrientVChk.UseVisualStyleBackColor = True
        AlignOrientVChk.Visible = False
        '
        'Align_Orient_NumericBox
        '
        Align_Orient_NumericBox.Dock = System.Windows.Forms.DockStyle.Fill
        Align_Orient_NumericBox.Location = New System.Drawing.Point(301, 178)
        Align_Orient_NumericBox.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Align_Orient_NumericBox.Minimum = New Decimal(New Integer() {90, 0, 0, -2147483648})
    End Sub

End Class
