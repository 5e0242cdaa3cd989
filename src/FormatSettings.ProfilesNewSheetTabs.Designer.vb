Partial Class FormatSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormatSettings))
        Me.Align_Orient_NumericBox.Name = "Align_Orient_NumericBox"
        Me.Align_Orient_NumericBox.Size = New System.Drawing.Size(292, 29)
        Me.Align_Orient_NumericBox.TabIndex = 11
        Me.Align_Orient_NumericBox.Visible = False
        '
        'Align_ShrinkToFit_Checkbox
        '
        Me.Align_ShrinkToFit_Checkbox.AutoSize = True
        Me.Align_ShrinkToFit_Checkbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Align_ShrinkToFit_Checkbox.Location = New System.Drawing.Point(301, 143)
        Me.Align_ShrinkToFit_Checkbox.Name = "Align_ShrinkToFit_Checkbox"
        Me.Align_ShrinkToFit_Checkbox.Size = New System.Drawing.Size(292, 29)
        Me.Align_ShrinkToFit_Checkbox.TabIndex = 9
        Me.Align_ShrinkToFit_Checkbox.Text = "Yes"
        Me.Align_ShrinkToFit_Checkbox.UseVisualStyleBackColor = True
        '
        'Align_Ind_Numeric
        '
        Me.Align_Ind_Numeric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Align_Ind_Numeric.Location = New System.Drawing.Point(301, 73)
        Me.Align_Ind_Numeric.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.Align_Ind_Numeric.Name = "Align_Ind_Numeric"
        Me.Align_Ind_Numeric.Size = New System.Drawing.Size(292, 29)
        Me.Align_Ind_Numeric.TabIndex = 5
        '
        'AlignWTChk
        '
        Me.AlignWTChk.AutoSize = True
        Me.AlignWTChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlignWTChk.Location = New System.Drawing.Point(0, 105)
        Me.AlignWTChk.Margin = New System.Windows.Forms.Padding(0)
        Me.AlignWTChk.Name = "AlignWTChk"
        Me.AlignWTChk.Size = New System.Drawing.Size(298, 35)
        Me.AlignWTChk.TabIndex = 6
        Me.AlignWTChk.Text = "Wrap text"
        Me.AlignWTChk.UseVisualStyleBackColor = True
        '
        'AlignHChk
        '
        Me.AlignHChk.AutoSize = True
        Me.AlignHChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlignHChk.Location = New System.Drawing.Point(0, 0)
        Me.AlignHChk.Margin = New System.Windows.Forms.Padding(0)
        Me.AlignHChk.Name = "AlignHChk"
        Me.AlignHChk.Size = New System.Drawing.Size(298, 35)
        Me.AlignHChk.TabIndex = 0
        Me.AlignHChk.Text = "Horizontal"
        Me.AlignHChk.UseVisualStyleBackColor = True
        '
        'AlignHCB
        '
        Me.AlignHCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlignHCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AlignHCB.FormattingEnabled = True
        Me.AlignHCB.Location = New System.Drawing.Point(301, 3)
        Me.AlignHCB.Name = "AlignHCB"
        Me.AlignHCB.Size = New System.Drawing.Size(292, 29)
        Me.AlignHCB.TabIndex = 1
        '
        'AlignVChk
        '
        Me.AlignVChk.AutoSize = True
        Me.AlignVChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlignVChk.Location = New System.Drawing.Point(0, 35)
        Me.AlignVChk.Margin = New System.Windows.Forms.Padding(0)
        Me.AlignVChk.Name = "AlignVChk"
        Me.AlignVChk.Size = New System.Drawing.Size(298, 35)
        Me.AlignVChk.TabIndex = 2
        Me.AlignVChk.Text = "Vertical"
        Me.AlignVChk.UseVisualStyleBackColor = True
        '
        'AlignIndChk
        '
        Me.AlignIndChk.AutoSize = True
        Me.AlignIndChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlignIndChk.Location = New System.Drawing.Point(0, 70)
        Me.AlignIndChk.Margin = New System.Windows.Forms.Padding(0)
        Me.AlignIndChk.Name = "AlignIndChk"
        Me.AlignIndChk.Size = New System.Drawing.Size(298, 35)
        Me.AlignIndChk.TabIndex = 4
        Me.AlignIndChk.Text = "Indent"
        Me.AlignIndChk.UseVisualStyleBackColor = True
        '
        'AlignVCB
        '
        Me.AlignVCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlignVCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AlignVCB.FormattingEnabled = True
        Me.AlignVCB.Location = New System.Drawing.Point(301, 38)
        Me.AlignVCB.Name = "AlignVCB"
        Me.AlignVCB.Size = New System.Drawing.Size(292, 29)
        Me.AlignVCB.TabIndex = 3
        '
        'AlignShrinkToFitChk
        '
        Me.AlignShrinkToFitChk.AutoSize = True
        Me.AlignShrinkToFitChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlignShrinkToFitChk.Location = New System.Drawing.Point(0, 140)
        Me.AlignShrinkToFitChk.Margin = New System.Windows.Forms.Padding(0)
        Me.AlignShrinkToFitChk.Name = "AlignShrinkToFitChk"
        Me.AlignShrinkToFitChk.Size = New System.Drawing.Size(298, 35)
        Me.AlignShrinkToFitChk.TabIndex = 8
        Me.AlignShrinkToFitChk.Text = "Shrink to fit"
        Me.AlignShrinkToFitChk.UseVisualStyleBackColor = True
        '
        'AlignOrientationChk
        '
        Me.AlignOrientationChk.AutoSize = True
        Me.AlignOrientationChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlignOrientationChk.Location = New System.Drawing.Point(0, 175)
        Me.AlignOrientationChk.Margin = New System.Windows.Forms.Padding(0)
        Me.AlignOrientationChk.Name = "AlignOrientationChk"
        Me.AlignOrientationChk.Size = New System.Drawing.Size(298, 35)
        Me.AlignOrientationChk.TabIndex = 10
        Me.AlignOrientationChk.Text = "Orientation (degrees)"
        Me.AlignOrientationChk.UseVisualStyleBackColor = True
        Me.AlignOrientationChk.Visible = False
        '
        'AlignWTYes
        '
        Me.AlignWTYes.AutoSize = True
        Me.AlignWTYes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AlignWTYes.Location = New System.Drawing.Point(301, 108)
        Me.AlignWTYes.Name = "AlignWTYes"
        Me.AlignWTYes.Size = New System.Drawing.Size(292, 29)
        Me.AlignWTYes.TabIndex = 7
        Me.AlignWTYes.Text = "Yes"
        Me.AlignWTYes.UseVisualStyleBackColor = True
        '
        'numberFormatPanel
        '
        Me.numberFormatPanel.AutoSize = True
        Me.numberFormatPanel.Controls.Add(Me.TableLayoutPanel3)
        Me.numberFormatPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.numberFormatPanel.Location = New System.Drawing.Point(0, 0)
        Me.numberFormatPanel.Name = "numberFormatPanel"
        Me.numberFormatPanel.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        Me.numberFormatPanel.Size = New System.Drawing.Size(626, 35)
        Me.numberFormatPanel.TabIndex = 0
        Me.numberFormatPanel.Visible = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.NumberFormatChk, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.customNumberFormatCB, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(15, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(596, 35)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'NumberFormatChk
        '
        Me.NumberFormatChk.AutoSize = True
        Me.NumberFormatChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumberFormatChk.Location = New System.Drawing.Point(0, 0)
        Me.NumberFormatChk.Margin = New System.Windows.Forms.Padding(0)
        Me.NumberFormatChk.Name = "NumberFormatChk"
        Me.NumberFormatChk.Size = New System.Drawing.Size(298, 35)
        Me.NumberFormatChk.TabIndex = 0
        Me.NumberFormatChk.Text = "Custom format"
        Me.NumberFormatChk.UseVisualStyleBackColor = True
        '
        'customNumberFormatCB
        '
        Me.customNumberFormatCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.customNumberFormatCB.Location = New System.Drawing.Point(301, 3)
        Me.customNumberFormatCB.Name = "customNumberFormatCB"
        Me.customNumberFormatCB.Size = New System.Drawing.Size(292, 29)
        Me.customNumberFormatCB.TabIndex = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton6, Me.ToolStripButton5, Me.ToolStripButton4, Me.ToolStripButton3, Me.ToolStripButton7, Me.ToolStripButton8})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(15, 37)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(147, 500)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.TabStop = True
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripButton1.Text = "Number Format"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripButton2.Text = "Alignment"
        Me.ToolStripButton2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripButton6.Text = "Font"
        Me.ToolStripButton6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripButton5.Text = "Borders"
        Me.ToolStripButton5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripButton4.Text = "Fill"
        Me.ToolStripButton4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripButton3.Text = "Groups / Outline"
        Me.ToolStripButton3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripButton7.Text = "Size"
        Me.ToolStripButton7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripButton8.Text = "Relative Options"
        Me.ToolStripButton8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel16
        '
        Me.Panel16.AutoSize = True
        Me.Panel16.Controls.Add(Me.GroupBox1)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel16.Location = New System.Drawing.Point(0, 0)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel16.Size = New System.Drawing.Size(849, 123)
        Me.Panel16.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Panel26)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox1.Size = New System.Drawing.Size(829, 93)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Formatting Shortcut"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(15, 78)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(20, 0, 10, 0)
        Me.Panel1.Size = New System.Drawing.Size(799, 0)
        Me.Panel1.TabIndex = 20
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 99.99999!))
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(20, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(769, 0)
        Me.TableLayoutPanel2.TabIndex = 14
        '
        'Panel26
        '
        Me.Panel26.AutoSize = True
        Me.Panel26.Controls.Add(Me.TableLayoutPanel24)
        Me.Panel26.Controls.Add(Me.TableLayoutPanel25)
        Me.Panel26.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel26.Location = New System.Drawing.Point(15, 37)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(799, 41)
        Me.Panel26.TabIndex = 29
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.AutoSize = True
        Me.TableLayoutPanel24.ColumnCount = 2
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel24.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(0, 41)
        Me.TableLayoutPanel24.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(799, 0)
        Me.TableLayoutPanel24.TabIndex = 28
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.AutoSize = True
        Me.TableLayoutPanel25.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel25.ColumnCount = 3
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.customFormatTypeCB, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.FromCell_Button, 1, 0)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel25.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.RowCount = 1
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(799, 41)
        Me.TableLayoutPanel25.TabIndex = 28
        '
        'customFormatTypeCB
        '
        Me.customFormatTypeCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.customFormatTypeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.customFormatTypeCB.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.customFormatTypeCB.FormattingEnabled = True
        Me.customFormatTypeCB.Location = New System.Drawing.Point(6, 6)
        Me.customFormatTypeCB.Margin = New System.Windows.Forms.Padding(6)
        Me.customFormatTypeCB.Name = "customFormatTypeCB"
        Me.customFormatTypeCB.Size = New System.Drawing.Size(387, 29)
        Me.customFormatTypeCB.TabIndex = 0
        '
        'FromCell_Button
        '
        Me.FromCell_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FromCell_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FromCell_Button.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FromCell_Button.Location = New System.Drawing.Point(405, 6)
        Me.FromCell_Button.Margin = New System.Windows.Forms.Padding(6)
        Me.FromCell_Button.Name = "FromCell_Button"
        Me.FromCell_Button.Size = New System.Drawing.Size(187, 29)
        Me.FromCell_Button.TabIndex = 1
        Me.FromCell_Button.Text = "Populate From Cell"
        Me.FromCell_Button.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.Panel24)
        Me.TabPage3.Controls.Add(Me.Panel22)
        Me.TabPage3.Location = New System.Drawing.Point(4, 48)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(849, 840)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "User Profiles"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 765)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(331, 42)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Note: The 'Default' profile can't be customized." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "To customize it, you need to" &
    " make a copy first."
        Me.Label1.Visible = False
        '
        'Panel24
        '
        Me.Panel24.AutoSize = True
        Me.Panel24.Controls.Add(Me.GroupBox7)
        Me.Panel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel24.Location = New System.Drawing.Point(0, 123)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel24.Size = New System.Drawing.Size(849, 628)
        Me.Panel24.TabIndex = 1
        '
        'GroupBox7
        '
        Me.GroupBox7.AutoSize = True
        Me.GroupBox7.Controls.Add(Me.Panel2)
        Me.GroupBox7.Controls.Add(Me.Panel25)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox7.Size = New System.Drawing.Size(829, 608)
        Me.GroupBox7.TabIndex = 31
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Profile Overview"
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.Controls.Add(Me.TableLayoutPanel8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(15, 477)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(799, 116)
        Me.Panel2.TabIndex = 36
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.AutoSize = True
        Me.TableLayoutPanel8.ColumnCount = 4
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.setActiveProfileButton, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.exportProfileButton, 0, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.importProfileButton, 1, 2)
        Me.TableLayoutPanel8.Controls.Add(Me.copyProfileButton, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.deleteProfilButton, 2, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 4)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 3
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(799, 112)
        Me.TableLayoutPanel8.TabIndex = 7
        '
        'setActiveProfileButton
        '
        Me.setActiveProfileButton.AutoSize = True
        Me.setActiveProfileButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.setActiveProfileButton.Location = New System.Drawing.Point(3, 3)
        Me.setActiveProfileButton.Name = "setActiveProfileButton"
        Me.setActiveProfileButton.Size = New System.Drawing.Size(190, 40)
        Me.setActiveProfileButton.TabIndex = 1
        Me.setActiveProfileButton.Text = "Set as Active Profile"
        Me.setActiveProfileButton.UseVisualStyleBackColor = True
        '
        'exportProfileButton
        '
        Me.exportProfileButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exportProfileButton.Location = New System.Drawing.Point(3, 69)
        Me.exportProfileButton.Name = "exportProfileButton"
        Me.exportProfileButton.Size = New System.Drawing.Size(190, 40)
        Me.exportProfileButton.TabIndex = 5
        Me.exportProfileButton.Text = "Export Profile"
        Me.exportProfileButton.UseVisualStyleBackColor = True
        '
        'importProfileButton
        '
        Me.importProfileButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.importProfileButton.Location = New System.Drawing.Point(199, 69)
        Me.importProfileButton.Name = "importProfileButton"
        Me.importProfileButton.Size = New System.Drawing.Size(190, 40)
        Me.importProfileButton.TabIndex = 6
        Me.importProfileButton.Text = "Import Profile"
        Me.importProfileButton.UseVisualStyleBackColor = True
        '
        'copyProfileButton
        '
        Me.copyProfileButton.AutoSize = True
        Me.copyProfileButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.copyProfileButton.Location = New System.Drawing.Point(199, 3)
        Me.copyProfileButton.Name = "copyProfileButton"
        Me.copyProfileButton.Size = New System.Drawing.Size(190, 40)
        Me.copyProfileButton.TabIndex = 3
        Me.copyProfileButton.Text = "Copy Profile"
        Me.copyProfileButton.UseVisualStyleBackColor = True
        '
        'deleteProfilButton
        '
        Me.deleteProfilButton.AutoSize = True
        Me.deleteProfilButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.deleteProfilButton.Location = New System.Drawing.Point(395, 3)
        Me.deleteProfilButton.Name = "deleteProfilButton"
        Me.deleteProfilButton.Size = New System.Drawing.Size(190, 40)
        Me.deleteProfilButton.TabIndex = 4
        Me.deleteProfilButton.Text = "Delete Profile"
        Me.deleteProfilButton.UseVisualStyleBackColor = True
        '
        'Panel25
        '
        Me.Panel25.AutoSize = True
        Me.Panel25.Controls.Add(Me.ListView1)
        Me.Panel25.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel25.Location = New System.Drawing.Point(15, 37)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(799, 440)
        Me.Panel25.TabIndex = 34
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Profile})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListView1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(799, 440)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Profile
        '
        Me.Profile.Width = 696
        '
        'Panel22
        '
        Me.Panel22.AutoSize = True
        Me.Panel22.Controls.Add(Me.GroupBox5)
        Me.Panel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel22.Location = New System.Drawing.Point(0, 0)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel22.Size = New System.Drawing.Size(849, 123)
        Me.Panel22.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.AutoSize = True
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel28)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox5.Size = New System.Drawing.Size(829, 93)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Active Profile"
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.AutoSize = True
        Me.TableLayoutPanel28.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel28.ColumnCount = 2
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.99999!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00002!))
        Me.TableLayoutPanel28.Controls.Add(Me.ActiveProfileCB, 0, 0)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(15, 37)
        Me.TableLayoutPanel28.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(799, 41)
        Me.TableLayoutPanel28.TabIndex = 28
        '
        'ActiveProfileCB
        '
        Me.TableLayoutPanel28.SetColumnSpan(Me.ActiveProfileCB, 2)
        Me.ActiveProfileCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ActiveProfileCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ActiveProfileCB.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActiveProfileCB.FormattingEnabled = True
        Me.ActiveProfileCB.Location = New System.Drawing.Point(6, 6)
        Me.ActiveProfileCB.Margin = New System.Windows.Forms.Padding(6)
        Me.ActiveProfileCB.Name = "ActiveProfileCB"
        Me.ActiveProfileCB.Size = New System.Drawing.Size(787, 29)
        Me.ActiveProfileCB.TabIndex = 27
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(10, 10)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabControl1.MinimumSize = New System.Drawing.Size(400, 400)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(15, 10)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(857, 892)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.Tag = ""
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage4.Controls.Add(Me.Panel30)
        Me.TabPage4.Controls.Add(Me.Panel9)
        Me.TabPage4.Controls.Add(Me.Panel13)
        Me.TabPage4.Location = New System.Drawing.Point(4, 48)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(849, 840)
        Me.TabPage4.TabIndex = 5
        Me.TabPage4.Text = "New Sheet"
        '
        'Panel30
        '
        Me.Panel30.AutoSize = True
        Me.Panel30.Controls.Add(Me.GroupBox13)
        Me.Panel30.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel30.Location = New System.Drawing.Point(0, 632)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel30.Size = New System.Drawing.Size(849, 123)
        Me.Panel30.TabIndex = 2
        '
        'GroupBox13
        '
        Me.GroupBox13.AutoSize = True
        Me.GroupBox13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox13.Controls.Add(Me.Panel34)
        Me.GroupBox13.Controls.Add(Me.Panel35)
        Me.GroupBox13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox13.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox13.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox13.Size = New System.Drawing.Size(829, 93)
        Me.GroupBox13.TabIndex = 32
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Save Properties"
        '
        'Panel34
        '
        Me.Panel34.AutoSize = True
        Me.Panel34.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel34.Controls.Add(Me.TableLayoutPanel35)
        Me.Panel34.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel34.Location = New System.Drawing.Point(15, 78)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Padding = New System.Windows.Forms.Padding(20, 0, 10, 0)
        Me.Panel34.Size = New System.Drawing.Size(799, 0)
        Me.Panel34.TabIndex = 20
        '
        'TableLayoutPanel35
        '
        Me.TableLayoutPanel35.AutoSize = True
        Me.TableLayoutPanel35.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel35.ColumnCount = 2
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 99.99999!))
        Me.TableLayoutPanel35.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel35.Location = New System.Drawing.Point(20, 0)
        Me.TableLayoutPanel35.Name = "TableLayoutPanel35"
        Me.TableLayoutPanel35.RowCount = 1
        Me.TableLayoutPanel35.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel35.Size = New System.Drawing.Size(769, 0)
        Me.TableLayoutPanel35.TabIndex = 14
        '
        'Panel35
        '
        Me.Panel35.AutoSize = True
        Me.Panel35.Controls.Add(Me.TableLayoutPanel36)
        Me.Panel35.Controls.Add(Me.TableLayoutPanel38)
        Me.Panel35.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel35.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel35.Location = New System.Drawing.Point(15, 37)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(799, 41)
        Me.Panel35.TabIndex = 29
        '
        'TableLayoutPanel36
        '
        Me.TableLayoutPanel36.AutoSize = True
        Me.TableLayoutPanel36.ColumnCount = 2
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel36.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel36.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel36.Location = New System.Drawing.Point(0, 41)
        Me.TableLayoutPanel36.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel36.Name = "TableLayoutPanel36"
        Me.TableLayoutPanel36.RowCount = 1
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel36.Size = New System.Drawing.Size(799, 0)
        Me.TableLayoutPanel36.TabIndex = 28
        '
        'TableLayoutPanel38
        '
        Me.TableLayoutPanel38.AutoSize = True
        Me.TableLayoutPanel38.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel38.ColumnCount = 2
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel38.Controls.Add(Me.SaveNSFormats, 0, 0)
        Me.TableLayoutPanel38.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel38.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel38.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel38.Name = "TableLayoutPanel38"
        Me.TableLayoutPanel38.RowCount = 1
        Me.TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel38.Size = New System.Drawing.Size(799, 41)
        Me.TableLayoutPanel38.TabIndex = 28
        '
        'SaveNSFormats
        '
        Me.SaveNSFormats.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SaveNSFormats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SaveNSFormats.Location = New System.Drawing.Point(6, 6)
        Me.SaveNSFormats.Margin = New System.Windows.Forms.Padding(6)
        Me.SaveNSFormats.Name = "SaveNSFormats"
        Me.SaveNSFormats.Size = New System.Drawing.Size(187, 29)
        Me.SaveNSFormats.TabIndex = 26
        Me.SaveNSFormats.Text = "Save"
        Me.SaveNSFormats.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.AutoSize = True
        Me.Panel9.Controls.Add(Me.GroupBox11)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 123)
        Me.Panel9.MinimumSize = New System.Drawing.Size(0, 365)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel9.Size = New System.Drawing.Size(849, 509)
        Me.Panel9.TabIndex = 1
        '
        'GroupBox11
        '
        Me.GroupBox11.AutoSize = True
        Me.GroupBox11.Controls.Add(Me.Panel36)
        Me.GroupBox11.Controls.Add(Me.Panel10)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox11.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox11.Size = New System.Drawing.Size(829, 479)
        Me.GroupBox11.TabIndex = 31
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Format Properties"
        '
        'Panel36
        '
        Me.Panel36.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel36.Controls.Add(Me.TableLayoutPanel45)
        Me.Panel36.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel36.Location = New System.Drawing.Point(15, 437)
        Me.Panel36.Name = "Panel36"
        Me.Panel36.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        Me.Panel36.Size = New System.Drawing.Size(799, 27)
        Me.Panel36.TabIndex = 1
        '
        'TableLayoutPanel45
        '
        Me.TableLayoutPanel45.AutoSize = True
        Me.TableLayoutPanel45.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel45.ColumnCount = 2
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel45.Controls.Add(Me.GridlinesNSYes, 1, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.Label61, 0, 0)
        Me.TableLayoutPanel45.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel45.Location = New System.Drawing.Point(15, 0)
        Me.TableLayoutPanel45.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel45.Name = "TableLayoutPanel45"
        Me.TableLayoutPanel45.RowCount = 1
        Me.TableLayoutPanel45.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel45.Size = New System.Drawing.Size(769, 31)
        Me.TableLayoutPanel45.TabIndex = 16
        '
        'GridlinesNSYes
        '
        Me.GridlinesNSYes.AutoSize = True
        Me.GridlinesNSYes.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridlinesNSYes.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridlinesNSYes.Location = New System.Drawing.Point(387, 3)
        Me.GridlinesNSYes.Name = "GridlinesNSYes"
        Me.GridlinesNSYes.Size = New System.Drawing.Size(379, 25)
        Me.GridlinesNSYes.TabIndex = 6
        Me.GridlinesNSYes.Text = "Yes"
        Me.GridlinesNSYes.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label61.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(3, 3)
        Me.Label61.Margin = New System.Windows.Forms.Padding(3)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(378, 21)
        Me.Label61.TabIndex = 43
        Me.Label61.Text = "Gridlines"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel10
        '
        Me.Panel10.AutoScroll = True
        Me.Panel10.AutoSize = True
        Me.Panel10.Controls.Add(Me.Panel18)
        Me.Panel10.Controls.Add(Me.Panel52)
        Me.Panel10.Controls.Add(Me.Panel53)
        Me.Panel10.Controls.Add(Me.Panel54)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel10.Location = New System.Drawing.Point(15, 37)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.Panel10.Size = New System.Drawing.Size(799, 400)
        Me.Panel10.TabIndex = 0
        '
        'Panel18
        '
        Me.Panel18.AutoSize = True
        Me.Panel18.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel18.Controls.Add(Me.TableLayoutPanel32)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel18.Location = New System.Drawing.Point(0, 320)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Padding = New System.Windows.Forms.Padding(15, 0, 15, 10)
        Me.Panel18.Size = New System.Drawing.Size(799, 80)
        Me.Panel18.TabIndex = 3
        '
        'TableLayoutPanel32
        '
        Me.TableLayoutPanel32.AutoSize = True
        Me.TableLayoutPanel32.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel32.ColumnCount = 2
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel32.Controls.Add(Me.RowHeightChkNS, 0, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.RowHeightNSNB, 1, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.ColWidthNSNB, 1, 1)
        Me.TableLayoutPanel32.Controls.Add(Me.ColWidthChkNS, 0, 1)
        Me.TableLayoutPanel32.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel32.Location = New System.Drawing.Point(15, 0)
        Me.TableLayoutPanel32.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel32.Name = "TableLayoutPanel32"
        Me.TableLayoutPanel32.RowCount = 2
        Me.TableLayoutPanel32.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel32.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel32.Size = New System.Drawing.Size(769, 70)
        Me.TableLayoutPanel32.TabIndex = 16
        '
        'RowHeightChkNS
        '
        Me.RowHeightChkNS.AutoSize = True
        Me.RowHeightChkNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.RowHeightChkNS.Location = New System.Drawing.Point(3, 3)
        Me.RowHeightChkNS.Name = "RowHeightChkNS"
        Me.RowHeightChkNS.Size = New System.Drawing.Size(378, 25)
        Me.RowHeightChkNS.TabIndex = 0
        Me.RowHeightChkNS.Text = "Row height"
        Me.RowHeightChkNS.UseVisualStyleBackColor = True
        '
        'RowHeightNSNB
        '
        Me.RowHeightNSNB.DecimalPlaces = 2
        Me.RowHeightNSNB.Dock = System.Windows.Forms.DockStyle.Top
        Me.RowHeightNSNB.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.RowHeightNSNB.Location = New System.Drawing.Point(387, 3)
        Me.RowHeightNSNB.Maximum = New Decimal(New Integer() {409, 0, 0, 0})
        Me.RowHeightNSNB.Name = "RowHeightNSNB"
        Me.RowHeightNSNB.Size = New System.Drawing.Size(379, 29)
        Me.RowHeightNSNB.TabIndex = 1
        '
        'ColWidthNSNB
        '
        Me.ColWidthNSNB.DecimalPlaces = 2
        Me.ColWidthNSNB.Dock = System.Windows.Forms.DockStyle.Top
        Me.ColWidthNSNB.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ColWidthNSNB.Location = New System.Drawing.Point(387, 38)
        Me.ColWidthNSNB.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.ColWidthNSNB.Name = "ColWidthNSNB"
        Me.ColWidthNSNB.Size = New System.Drawing.Size(379, 29)
        Me.ColWidthNSNB.TabIndex = 3
        '
        'ColWidthChkNS
        '
        Me.ColWidthChkNS.AutoSize = True
        Me.ColWidthChkNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.ColWidthChkNS.Location = New System.Drawing.Point(3, 38)
        Me.ColWidthChkNS.Name = "ColWidthChkNS"
        Me.ColWidthChkNS.Size = New System.Drawing.Size(378, 25)
        Me.ColWidthChkNS.TabIndex = 2
        Me.ColWidthChkNS.Text = "Column width"
        Me.ColWidthChkNS.UseVisualStyleBackColor = True
        '
        'Panel52
        '
        Me.Panel52.AutoSize = True
        Me.Panel52.Controls.Add(Me.TableLayoutPanel54)
        Me.Panel52.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel52.Location = New System.Drawing.Point(0, 135)
        Me.Panel52.Name = "Panel52"
        Me.Panel52.Padding = New System.Windows.Forms.Padding(15, 0, 15, 10)
        Me.Panel52.Size = New System.Drawing.Size(799, 185)
        Me.Panel52.TabIndex = 2
        '
        'TableLayoutPanel54
        '
        Me.TableLayoutPanel54.AutoSize = True
        Me.TableLayoutPanel54.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel54.ColumnCount = 2
        Me.TableLayoutPanel54.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel54.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel54.Controls.Add(Me.FontItalicYesNS, 1, 4)
        Me.TableLayoutPanel54.Controls.Add(Me.FontItalicChkNS, 0, 4)
        Me.TableLayoutPanel54.Controls.Add(Me.FontBoldYesNS, 1, 3)
        Me.TableLayoutPanel54.Controls.Add(Me.FontBoldChkNS, 0, 3)
        Me.TableLayoutPanel54.Controls.Add(Me.FontColorChkNS, 0, 2)
        Me.TableLayoutPanel54.Controls.Add(Me.FontNameChkNS, 0, 0)
        Me.TableLayoutPanel54.Controls.Add(Me.FontNameNSCB, 1, 0)
        Me.TableLayoutPanel54.Controls.Add(Me.FontSizeChkNS, 0, 1)
        Me.TableLayoutPanel54.Controls.Add(Me.FontSizeNSCB, 1, 1)
        Me.TableLayoutPanel54.Controls.Add(Me.FontColorNSCB, 1, 2)
        Me.TableLayoutPanel54.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel54.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel54.Location = New System.Drawing.Point(15, 0)
        Me.TableLayoutPanel54.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel54.Name = "TableLayoutPanel54"
        Me.TableLayoutPanel54.RowCount = 5
        Me.TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel54.Size = New System.Drawing.Size(769, 175)
        Me.TableLayoutPanel54.TabIndex = 1
        '
        'FontItalicYesNS
        '
        Me.FontItalicYesNS.AutoSize = True
        Me.FontItalicYesNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontItalicYesNS.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FontItalicYesNS.Location = New System.Drawing.Point(387, 143)
        Me.FontItalicYesNS.Name = "FontItalicYesNS"
        Me.FontItalicYesNS.Size = New System.Drawing.Size(379, 25)
        Me.FontItalicYesNS.TabIndex = 9
        Me.FontItalicYesNS.Text = "Yes"
        Me.FontItalicYesNS.UseVisualStyleBackColor = True
        '
        'FontItalicChkNS
        '
        Me.FontItalicChkNS.AutoSize = True
        Me.FontItalicChkNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontItalicChkNS.Location = New System.Drawing.Point(3, 143)
        Me.FontItalicChkNS.Name = "FontItalicChkNS"
        Me.FontItalicChkNS.Size = New System.Drawing.Size(378, 25)
        Me.FontItalicChkNS.TabIndex = 8
        Me.FontItalicChkNS.Text = "Font italic"
        Me.FontItalicChkNS.UseVisualStyleBackColor = True
        '
        'FontBoldYesNS
        '
        Me.FontBoldYesNS.AutoSize = True
        Me.FontBoldYesNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontBoldYesNS.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FontBoldYesNS.Location = New System.Drawing.Point(387, 108)
        Me.FontBoldYesNS.Name = "FontBoldYesNS"
        Me.FontBoldYesNS.Size = New System.Drawing.Size(379, 25)
        Me.FontBoldYesNS.TabIndex = 7
        Me.FontBoldYesNS.Text = "Yes"
        Me.FontBoldYesNS.UseVisualStyleBackColor = True
        '
        'FontBoldChkNS
        '
        Me.FontBoldChkNS.AutoSize = True
        Me.FontBoldChkNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontBoldChkNS.Location = New System.Drawing.Point(3, 108)
        Me.FontBoldChkNS.Name = "FontBoldChkNS"
        Me.FontBoldChkNS.Size = New System.Drawing.Size(378, 25)
        Me.FontBoldChkNS.TabIndex = 6
        Me.FontBoldChkNS.Text = "Font bold"
        Me.FontBoldChkNS.UseVisualStyleBackColor = True
        '
        'FontColorChkNS
        '
        Me.FontColorChkNS.AutoSize = True
        Me.FontColorChkNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontColorChkNS.Location = New System.Drawing.Point(3, 73)
        Me.FontColorChkNS.Name = "FontColorChkNS"
        Me.FontColorChkNS.Size = New System.Drawing.Size(378, 25)
        Me.FontColorChkNS.TabIndex = 4
        Me.FontColorChkNS.Text = "Font color"
        Me.FontColorChkNS.UseVisualStyleBackColor = True
        '
        'FontNameChkNS
        '
        Me.FontNameChkNS.AutoSize = True
        Me.FontNameChkNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontNameChkNS.Location = New System.Drawing.Point(3, 3)
        Me.FontNameChkNS.Name = "FontNameChkNS"
        Me.FontNameChkNS.Size = New System.Drawing.Size(378, 25)
        Me.FontNameChkNS.TabIndex = 0
        Me.FontNameChkNS.Text = "Font name"
        Me.FontNameChkNS.UseVisualStyleBackColor = True
        '
        'FontNameNSCB
        '
        Me.FontNameNSCB.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.FontNameNSCB.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FontNameNSCB.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontNameNSCB.FormattingEnabled = True
        Me.FontNameNSCB.Location = New System.Drawing.Point(387, 3)
        Me.FontNameNSCB.Name = "FontNameNSCB"
        Me.FontNameNSCB.Size = New System.Drawing.Size(379, 29)
        Me.FontNameNSCB.TabIndex = 1
        '
        'FontSizeChkNS
        '
        Me.FontSizeChkNS.AutoSize = True
        Me.FontSizeChkNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontSizeChkNS.Location = New System.Drawing.Point(3, 38)
        Me.FontSizeChkNS.Name = "FontSizeChkNS"
        Me.FontSizeChkNS.Size = New System.Drawing.Size(378, 25)
        Me.FontSizeChkNS.TabIndex = 2
        Me.FontSizeChkNS.Text = "Font size"
        Me.FontSizeChkNS.UseVisualStyleBackColor = True
        '
        'FontSizeNSCB
        '
        Me.FontSizeNSCB.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontSizeNSCB.FormattingEnabled = True
        Me.FontSizeNSCB.Location = New System.Drawing.Point(387, 38)
        Me.FontSizeNSCB.Name = "FontSizeNSCB"
        Me.FontSizeNSCB.Size = New System.Drawing.Size(379, 29)
        Me.FontSizeNSCB.TabIndex = 3
        '
        'FontColorNSCB
        '
        Me.FontColorNSCB.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontColorNSCB.FormattingEnabled = True
        Me.FontColorNSCB.Location = New System.Drawing.Point(387, 73)
        Me.FontColorNSCB.Name = "FontColorNSCB"
        Me.FontColorNSCB.Size = New System.Drawing.Size(379, 29)
        Me.FontColorNSCB.TabIndex = 5
        '
        'Panel53
        '
        Me.Panel53.AutoSize = True
        Me.Panel53.Controls.Add(Me.TableLayoutPanel55)
        Me.Panel53.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel53.Location = New System.Drawing.Point(0, 55)
        Me.Panel53.Name = "Panel53"
        Me.Panel53.Padding = New System.Windows.Forms.Padding(15, 0, 15, 10)
        Me.Panel53.Size = New System.Drawing.Size(799, 80)
        Me.Panel53.TabIndex = 1
        '
        'TableLayoutPanel55
        '
        Me.TableLayoutPanel55.AutoSize = True
        Me.TableLayoutPanel55.ColumnCount = 2
        Me.TableLayoutPanel55.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel55.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel55.Controls.Add(Me.HAChkNS, 0, 0)
        Me.TableLayoutPanel55.Controls.Add(Me.HANSCB, 1, 0)
        Me.TableLayoutPanel55.Controls.Add(Me.VAChkNS, 0, 1)
        Me.TableLayoutPanel55.Controls.Add(Me.VANSCB, 1, 1)
        Me.TableLayoutPanel55.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel55.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel55.Location = New System.Drawing.Point(15, 0)
        Me.TableLayoutPanel55.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel55.Name = "TableLayoutPanel55"
        Me.TableLayoutPanel55.RowCount = 2
        Me.TableLayoutPanel55.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel55.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel55.Size = New System.Drawing.Size(769, 70)
        Me.TableLayoutPanel55.TabIndex = 1
        '
        'HAChkNS
        '
        Me.HAChkNS.AutoSize = True
        Me.HAChkNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.HAChkNS.Location = New System.Drawing.Point(3, 3)
        Me.HAChkNS.Name = "HAChkNS"
        Me.HAChkNS.Size = New System.Drawing.Size(378, 25)
        Me.HAChkNS.TabIndex = 0
        Me.HAChkNS.Text = "Horizontal alignment"
        Me.HAChkNS.UseVisualStyleBackColor = True
        '
        'HANSCB
        '
        Me.HANSCB.Dock = System.Windows.Forms.DockStyle.Top
        Me.HANSCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HANSCB.FormattingEnabled = True
        Me.HANSCB.Location = New System.Drawing.Point(387, 3)
        Me.HANSCB.Name = "HANSCB"
        Me.HANSCB.Size = New System.Drawing.Size(379, 29)
        Me.HANSCB.TabIndex = 1
        '
        'VAChkNS
        '
        Me.VAChkNS.AutoSize = True
        Me.VAChkNS.Dock = System.Windows.Forms.DockStyle.Top
        Me.VAChkNS.Location = New System.Drawing.Point(3, 38)
        Me.VAChkNS.Name = "VAChkNS"
        Me.VAChkNS.Size = New System.Drawing.Size(378, 25)
        Me.VAChkNS.TabIndex = 2
        Me.VAChkNS.Text = "Vertical alignment"
        Me.VAChkNS.UseVisualStyleBackColor = True
        '
        'VANSCB
        '
        Me.VANSCB.Dock = System.Windows.Forms.DockStyle.Top
        Me.VANSCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VANSCB.FormattingEnabled = True
    End Sub

End Class
