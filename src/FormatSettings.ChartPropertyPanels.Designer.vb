Partial Class FormatSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.majorGridlinesDashstyleChk.Location = New System.Drawing.Point(25, 105)
        Me.majorGridlinesDashstyleChk.Margin = New System.Windows.Forms.Padding(0)
        Me.majorGridlinesDashstyleChk.Name = "majorGridlinesDashstyleChk"
        Me.majorGridlinesDashstyleChk.Size = New System.Drawing.Size(258, 35)
        Me.majorGridlinesDashstyleChk.TabIndex = 6
        Me.majorGridlinesDashstyleChk.Text = "Dash type"
        Me.majorGridlinesDashstyleChk.UseVisualStyleBackColor = True
        '
        'majorGridlinesWidthChk
        '
        Me.majorGridlinesWidthChk.AutoSize = True
        Me.majorGridlinesWidthChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.majorGridlinesWidthChk.Location = New System.Drawing.Point(25, 70)
        Me.majorGridlinesWidthChk.Margin = New System.Windows.Forms.Padding(0)
        Me.majorGridlinesWidthChk.Name = "majorGridlinesWidthChk"
        Me.majorGridlinesWidthChk.Size = New System.Drawing.Size(258, 35)
        Me.majorGridlinesWidthChk.TabIndex = 4
        Me.majorGridlinesWidthChk.Text = "Width"
        Me.majorGridlinesWidthChk.UseVisualStyleBackColor = True
        '
        'majorGridlinesColorChk
        '
        Me.majorGridlinesColorChk.AutoSize = True
        Me.majorGridlinesColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.majorGridlinesColorChk.Location = New System.Drawing.Point(25, 0)
        Me.majorGridlinesColorChk.Margin = New System.Windows.Forms.Padding(0)
        Me.majorGridlinesColorChk.Name = "majorGridlinesColorChk"
        Me.majorGridlinesColorChk.Size = New System.Drawing.Size(258, 35)
        Me.majorGridlinesColorChk.TabIndex = 0
        Me.majorGridlinesColorChk.Text = "Color"
        Me.majorGridlinesColorChk.UseVisualStyleBackColor = True
        '
        'chartsMajorGridlinesColorCB
        '
        Me.chartsMajorGridlinesColorCB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chartsMajorGridlinesColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsMajorGridlinesColorCB.FormattingEnabled = True
        Me.chartsMajorGridlinesColorCB.Location = New System.Drawing.Point(286, 3)
        Me.chartsMajorGridlinesColorCB.Name = "chartsMajorGridlinesColorCB"
        Me.chartsMajorGridlinesColorCB.Size = New System.Drawing.Size(252, 29)
        Me.chartsMajorGridlinesColorCB.TabIndex = 1
        '
        'majorGridlinesTransparencyChk
        '
        Me.majorGridlinesTransparencyChk.AutoSize = True
        Me.majorGridlinesTransparencyChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.majorGridlinesTransparencyChk.Location = New System.Drawing.Point(25, 35)
        Me.majorGridlinesTransparencyChk.Margin = New System.Windows.Forms.Padding(0)
        Me.majorGridlinesTransparencyChk.Name = "majorGridlinesTransparencyChk"
        Me.majorGridlinesTransparencyChk.Size = New System.Drawing.Size(258, 35)
        Me.majorGridlinesTransparencyChk.TabIndex = 2
        Me.majorGridlinesTransparencyChk.Text = "Transparency"
        Me.majorGridlinesTransparencyChk.UseVisualStyleBackColor = True
        '
        'majorGridlinesTransparencyNB
        '
        Me.majorGridlinesTransparencyNB.DecimalPlaces = 2
        Me.majorGridlinesTransparencyNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.majorGridlinesTransparencyNB.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.majorGridlinesTransparencyNB.Location = New System.Drawing.Point(286, 38)
        Me.majorGridlinesTransparencyNB.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.majorGridlinesTransparencyNB.Name = "majorGridlinesTransparencyNB"
        Me.majorGridlinesTransparencyNB.Size = New System.Drawing.Size(252, 29)
        Me.majorGridlinesTransparencyNB.TabIndex = 3
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Checked = True
        Me.RadioButton17.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton17.Location = New System.Drawing.Point(35, 50)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(541, 25)
        Me.RadioButton17.TabIndex = 2
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Text = "Change element only if it exists"
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton15.Location = New System.Drawing.Point(35, 25)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(541, 25)
        Me.RadioButton15.TabIndex = 1
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.Text = "Add element"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton16.Location = New System.Drawing.Point(35, 0)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(541, 25)
        Me.RadioButton16.TabIndex = 0
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Text = "Remove element"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'ApplyChangesChartsMajorGrid
        '
        Me.ApplyChangesChartsMajorGrid.AutoSize = True
        Me.ApplyChangesChartsMajorGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.ApplyChangesChartsMajorGrid.Location = New System.Drawing.Point(30, 9)
        Me.ApplyChangesChartsMajorGrid.Name = "ApplyChangesChartsMajorGrid"
        Me.ApplyChangesChartsMajorGrid.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ApplyChangesChartsMajorGrid.Size = New System.Drawing.Size(576, 27)
        Me.ApplyChangesChartsMajorGrid.TabIndex = 0
        Me.ApplyChangesChartsMajorGrid.Text = "  Apply changes"
        Me.ApplyChangesChartsMajorGrid.UseVisualStyleBackColor = True
        '
        'MajorGridChart
        '
        Me.MajorGridChart.BackColor = System.Drawing.Color.Transparent
        Me.MajorGridChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MajorGridChart.Dock = System.Windows.Forms.DockStyle.Top
        Me.MajorGridChart.FlatAppearance.BorderSize = 0
        Me.MajorGridChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MajorGridChart.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MajorGridChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MajorGridChart.Location = New System.Drawing.Point(10, 0)
        Me.MajorGridChart.Margin = New System.Windows.Forms.Padding(0)
        Me.MajorGridChart.Name = "MajorGridChart"
        Me.MajorGridChart.Size = New System.Drawing.Size(616, 32)
        Me.MajorGridChart.TabIndex = 0
        Me.MajorGridChart.Text = "  Major Gridlines"
        Me.MajorGridChart.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.MajorGridChart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.MajorGridChart.UseVisualStyleBackColor = False
        '
        'Panel_ChartPropertiesExclGridlines
        '
        Me.Panel_ChartPropertiesExclGridlines.AutoSize = True
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.chartsTickParentPanel)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.TickmarkChart)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.chartsOtherParentPanel)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.OtherChart)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.chartsOutlineParentPanel)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.OutlineChart)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.chartsFillParentPanel)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.FillChart)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.chartsFontsParentPanel)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.FontChart)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.chartsPosandSizeParentPanel)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.PosAndSizeChart)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.chartsTextPanel)
        Me.Panel_ChartPropertiesExclGridlines.Controls.Add(Me.Button1)
        Me.Panel_ChartPropertiesExclGridlines.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_ChartPropertiesExclGridlines.Location = New System.Drawing.Point(0, 137)
        Me.Panel_ChartPropertiesExclGridlines.Name = "Panel_ChartPropertiesExclGridlines"
        Me.Panel_ChartPropertiesExclGridlines.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Panel_ChartPropertiesExclGridlines.Size = New System.Drawing.Size(626, 1398)
        Me.Panel_ChartPropertiesExclGridlines.TabIndex = 2
        '
        'chartsTickParentPanel
        '
        Me.chartsTickParentPanel.AutoSize = True
        Me.chartsTickParentPanel.Controls.Add(Me.Panel46)
        Me.chartsTickParentPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsTickParentPanel.Location = New System.Drawing.Point(10, 1240)
        Me.chartsTickParentPanel.Name = "chartsTickParentPanel"
        Me.chartsTickParentPanel.Size = New System.Drawing.Size(616, 158)
        Me.chartsTickParentPanel.TabIndex = 13
        '
        'Panel46
        '
        Me.Panel46.AutoSize = True
        Me.Panel46.Controls.Add(Me.TableLayoutPanel40)
        Me.Panel46.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel46.Location = New System.Drawing.Point(0, 0)
        Me.Panel46.Name = "Panel46"
        Me.Panel46.Padding = New System.Windows.Forms.Padding(30, 9, 10, 9)
        Me.Panel46.Size = New System.Drawing.Size(616, 158)
        Me.Panel46.TabIndex = 1
        Me.Panel46.Visible = False
        '
        'TableLayoutPanel40
        '
        Me.TableLayoutPanel40.AutoSize = True
        Me.TableLayoutPanel40.ColumnCount = 2
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel40.Controls.Add(Me.chartsLabelPosCB, 1, 2)
        Me.TableLayoutPanel40.Controls.Add(Me.chartsTickMarkMajorCB, 1, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.chartsMajorTickMarkChk, 0, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.chartsMinorTickMarkChk, 0, 1)
        Me.TableLayoutPanel40.Controls.Add(Me.chartsTickMarkMinorCB, 1, 1)
        Me.TableLayoutPanel40.Controls.Add(Me.chartsLabelChk, 0, 2)
        Me.TableLayoutPanel40.Controls.Add(Me.chartsNumberFormatChk, 0, 3)
        Me.TableLayoutPanel40.Controls.Add(Me.chartsNumberFormatTB, 1, 3)
        Me.TableLayoutPanel40.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel40.Location = New System.Drawing.Point(30, 9)
        Me.TableLayoutPanel40.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel40.Name = "TableLayoutPanel40"
        Me.TableLayoutPanel40.RowCount = 4
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel40.Size = New System.Drawing.Size(576, 140)
        Me.TableLayoutPanel40.TabIndex = 1
        '
        'chartsLabelPosCB
        '
        Me.chartsLabelPosCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsLabelPosCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chartsLabelPosCB.FormattingEnabled = True
        Me.chartsLabelPosCB.Location = New System.Drawing.Point(291, 73)
        Me.chartsLabelPosCB.Name = "chartsLabelPosCB"
        Me.chartsLabelPosCB.Size = New System.Drawing.Size(282, 29)
        Me.chartsLabelPosCB.TabIndex = 5
        '
        'chartsTickMarkMajorCB
        '
        Me.chartsTickMarkMajorCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsTickMarkMajorCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chartsTickMarkMajorCB.FormattingEnabled = True
        Me.chartsTickMarkMajorCB.Location = New System.Drawing.Point(291, 3)
        Me.chartsTickMarkMajorCB.Name = "chartsTickMarkMajorCB"
        Me.chartsTickMarkMajorCB.Size = New System.Drawing.Size(282, 29)
        Me.chartsTickMarkMajorCB.TabIndex = 1
        '
        'chartsMajorTickMarkChk
        '
        Me.chartsMajorTickMarkChk.AutoSize = True
        Me.chartsMajorTickMarkChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsMajorTickMarkChk.Location = New System.Drawing.Point(0, 0)
        Me.chartsMajorTickMarkChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsMajorTickMarkChk.Name = "chartsMajorTickMarkChk"
        Me.chartsMajorTickMarkChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsMajorTickMarkChk.TabIndex = 0
        Me.chartsMajorTickMarkChk.Text = "Major tickmark"
        Me.chartsMajorTickMarkChk.UseVisualStyleBackColor = True
        '
        'chartsMinorTickMarkChk
        '
        Me.chartsMinorTickMarkChk.AutoSize = True
        Me.chartsMinorTickMarkChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsMinorTickMarkChk.Location = New System.Drawing.Point(0, 35)
        Me.chartsMinorTickMarkChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsMinorTickMarkChk.Name = "chartsMinorTickMarkChk"
        Me.chartsMinorTickMarkChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsMinorTickMarkChk.TabIndex = 2
        Me.chartsMinorTickMarkChk.Text = "Minor tickmark"
        Me.chartsMinorTickMarkChk.UseVisualStyleBackColor = True
        '
        'chartsTickMarkMinorCB
        '
        Me.chartsTickMarkMinorCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsTickMarkMinorCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chartsTickMarkMinorCB.FormattingEnabled = True
        Me.chartsTickMarkMinorCB.Location = New System.Drawing.Point(291, 38)
        Me.chartsTickMarkMinorCB.Name = "chartsTickMarkMinorCB"
        Me.chartsTickMarkMinorCB.Size = New System.Drawing.Size(282, 29)
        Me.chartsTickMarkMinorCB.TabIndex = 3
        '
        'chartsLabelChk
        '
        Me.chartsLabelChk.AutoSize = True
        Me.chartsLabelChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsLabelChk.Location = New System.Drawing.Point(0, 70)
        Me.chartsLabelChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsLabelChk.Name = "chartsLabelChk"
        Me.chartsLabelChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsLabelChk.TabIndex = 4
        Me.chartsLabelChk.Text = "Label"
        Me.chartsLabelChk.UseVisualStyleBackColor = True
        '
        'chartsNumberFormatChk
        '
        Me.chartsNumberFormatChk.AutoSize = True
        Me.chartsNumberFormatChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsNumberFormatChk.Location = New System.Drawing.Point(0, 105)
        Me.chartsNumberFormatChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsNumberFormatChk.Name = "chartsNumberFormatChk"
        Me.chartsNumberFormatChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsNumberFormatChk.TabIndex = 6
        Me.chartsNumberFormatChk.Text = "Number format"
        Me.chartsNumberFormatChk.UseVisualStyleBackColor = True
        '
        'chartsNumberFormatTB
        '
        Me.chartsNumberFormatTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsNumberFormatTB.Location = New System.Drawing.Point(291, 108)
        Me.chartsNumberFormatTB.Name = "chartsNumberFormatTB"
        Me.chartsNumberFormatTB.Size = New System.Drawing.Size(282, 29)
        Me.chartsNumberFormatTB.TabIndex = 7
        '
        'TickmarkChart
        '
        Me.TickmarkChart.BackColor = System.Drawing.Color.Transparent
        Me.TickmarkChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TickmarkChart.Dock = System.Windows.Forms.DockStyle.Top
        Me.TickmarkChart.FlatAppearance.BorderSize = 0
        Me.TickmarkChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TickmarkChart.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TickmarkChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TickmarkChart.Location = New System.Drawing.Point(10, 1208)
        Me.TickmarkChart.Margin = New System.Windows.Forms.Padding(0)
        Me.TickmarkChart.Name = "TickmarkChart"
        Me.TickmarkChart.Size = New System.Drawing.Size(616, 32)
        Me.TickmarkChart.TabIndex = 12
        Me.TickmarkChart.Text = "  Tickmarks and Labels"
        Me.TickmarkChart.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.TickmarkChart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.TickmarkChart.UseVisualStyleBackColor = False
        '
        'chartsOtherParentPanel
        '
        Me.chartsOtherParentPanel.AutoSize = True
        Me.chartsOtherParentPanel.Controls.Add(Me.chartsOtherPanel)
        Me.chartsOtherParentPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsOtherParentPanel.Location = New System.Drawing.Point(10, 1085)
        Me.chartsOtherParentPanel.Name = "chartsOtherParentPanel"
        Me.chartsOtherParentPanel.Size = New System.Drawing.Size(616, 123)
        Me.chartsOtherParentPanel.TabIndex = 11
        '
        'chartsOtherPanel
        '
        Me.chartsOtherPanel.AutoSize = True
        Me.chartsOtherPanel.Controls.Add(Me.TableLayoutPanel39)
        Me.chartsOtherPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsOtherPanel.Location = New System.Drawing.Point(0, 0)
        Me.chartsOtherPanel.Name = "chartsOtherPanel"
        Me.chartsOtherPanel.Padding = New System.Windows.Forms.Padding(30, 9, 10, 9)
        Me.chartsOtherPanel.Size = New System.Drawing.Size(616, 123)
        Me.chartsOtherPanel.TabIndex = 1
        Me.chartsOtherPanel.Visible = False
        '
        'TableLayoutPanel39
        '
        Me.TableLayoutPanel39.AutoSize = True
        Me.TableLayoutPanel39.ColumnCount = 2
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel39.Controls.Add(Me.showHiddenDataChart, 1, 2)
        Me.TableLayoutPanel39.Controls.Add(Me.hiddenDataChk, 0, 2)
        Me.TableLayoutPanel39.Controls.Add(Me.chartsLockAspectRatioChk, 0, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.chartsPlacementChk, 0, 1)
        Me.TableLayoutPanel39.Controls.Add(Me.chartsLockAspect, 1, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.chartsPlacementStyles, 1, 1)
        Me.TableLayoutPanel39.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel39.Location = New System.Drawing.Point(30, 9)
        Me.TableLayoutPanel39.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel39.Name = "TableLayoutPanel39"
        Me.TableLayoutPanel39.RowCount = 3
        Me.TableLayoutPanel39.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel39.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel39.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel39.Size = New System.Drawing.Size(576, 105)
        Me.TableLayoutPanel39.TabIndex = 1
        '
        'showHiddenDataChart
        '
        Me.showHiddenDataChart.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.showHiddenDataChart.AutoSize = True
        Me.showHiddenDataChart.Location = New System.Drawing.Point(291, 75)
        Me.showHiddenDataChart.Name = "showHiddenDataChart"
        Me.showHiddenDataChart.Size = New System.Drawing.Size(59, 25)
        Me.showHiddenDataChart.TabIndex = 5
        Me.showHiddenDataChart.Text = "Yes"
        Me.showHiddenDataChart.UseVisualStyleBackColor = True
        '
        'hiddenDataChk
        '
        Me.hiddenDataChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.hiddenDataChk.AutoSize = True
        Me.hiddenDataChk.Location = New System.Drawing.Point(0, 75)
        Me.hiddenDataChk.Margin = New System.Windows.Forms.Padding(0)
        Me.hiddenDataChk.Name = "hiddenDataChk"
        Me.hiddenDataChk.Size = New System.Drawing.Size(161, 25)
        Me.hiddenDataChk.TabIndex = 4
        Me.hiddenDataChk.Text = "Show hidden data"
        Me.hiddenDataChk.UseVisualStyleBackColor = True
        '
        'chartsLockAspectRatioChk
        '
        Me.chartsLockAspectRatioChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chartsLockAspectRatioChk.AutoSize = True
        Me.chartsLockAspectRatioChk.Location = New System.Drawing.Point(0, 5)
        Me.chartsLockAspectRatioChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsLockAspectRatioChk.Name = "chartsLockAspectRatioChk"
        Me.chartsLockAspectRatioChk.Size = New System.Drawing.Size(152, 25)
        Me.chartsLockAspectRatioChk.TabIndex = 0
        Me.chartsLockAspectRatioChk.Text = "Lock aspect ratio"
        Me.chartsLockAspectRatioChk.UseVisualStyleBackColor = True
        '
        'chartsPlacementChk
        '
        Me.chartsPlacementChk.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chartsPlacementChk.AutoSize = True
        Me.chartsPlacementChk.Location = New System.Drawing.Point(0, 40)
        Me.chartsPlacementChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsPlacementChk.Name = "chartsPlacementChk"
        Me.chartsPlacementChk.Size = New System.Drawing.Size(128, 25)
        Me.chartsPlacementChk.TabIndex = 2
        Me.chartsPlacementChk.Text = "Floating style"
        Me.chartsPlacementChk.UseVisualStyleBackColor = True
        '
        'chartsLockAspect
        '
        Me.chartsLockAspect.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chartsLockAspect.AutoSize = True
        Me.chartsLockAspect.Location = New System.Drawing.Point(291, 5)
        Me.chartsLockAspect.Name = "chartsLockAspect"
        Me.chartsLockAspect.Size = New System.Drawing.Size(59, 25)
        Me.chartsLockAspect.TabIndex = 1
        Me.chartsLockAspect.Text = "Yes"
        Me.chartsLockAspect.UseVisualStyleBackColor = True
        '
        'chartsPlacementStyles
        '
        Me.chartsPlacementStyles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsPlacementStyles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chartsPlacementStyles.FormattingEnabled = True
        Me.chartsPlacementStyles.Location = New System.Drawing.Point(291, 38)
        Me.chartsPlacementStyles.Name = "chartsPlacementStyles"
        Me.chartsPlacementStyles.Size = New System.Drawing.Size(282, 29)
        Me.chartsPlacementStyles.TabIndex = 3
        '
        'OtherChart
        '
        Me.OtherChart.BackColor = System.Drawing.Color.Transparent
        Me.OtherChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.OtherChart.Dock = System.Windows.Forms.DockStyle.Top
        Me.OtherChart.FlatAppearance.BorderSize = 0
        Me.OtherChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OtherChart.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OtherChart.Location = New System.Drawing.Point(10, 1053)
        Me.OtherChart.Margin = New System.Windows.Forms.Padding(0)
        Me.OtherChart.Name = "OtherChart"
        Me.OtherChart.Size = New System.Drawing.Size(616, 32)
        Me.OtherChart.TabIndex = 10
        Me.OtherChart.Text = "  Other Settings"
        Me.OtherChart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OtherChart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OtherChart.UseVisualStyleBackColor = False
        '
        'chartsOutlineParentPanel
        '
        Me.chartsOutlineParentPanel.AutoSize = True
        Me.chartsOutlineParentPanel.Controls.Add(Me.Panel37)
        Me.chartsOutlineParentPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsOutlineParentPanel.Location = New System.Drawing.Point(10, 790)
        Me.chartsOutlineParentPanel.Name = "chartsOutlineParentPanel"
        Me.chartsOutlineParentPanel.Size = New System.Drawing.Size(616, 263)
        Me.chartsOutlineParentPanel.TabIndex = 9
        '
        'Panel37
        '
        Me.Panel37.AutoSize = True
        Me.Panel37.Controls.Add(Me.chartsOutlinePanel)
        Me.Panel37.Controls.Add(Me.ApplyChangesChartsOutline)
        Me.Panel37.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel37.Location = New System.Drawing.Point(0, 0)
        Me.Panel37.Name = "Panel37"
        Me.Panel37.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.Panel37.Size = New System.Drawing.Size(616, 263)
        Me.Panel37.TabIndex = 1
        Me.Panel37.Visible = False
        '
        'chartsOutlinePanel
        '
        Me.chartsOutlinePanel.AutoSize = True
        Me.chartsOutlinePanel.Controls.Add(Me.TableLayoutPanel33)
        Me.chartsOutlinePanel.Controls.Add(Me.ChangeIfExistsOutlineChartRB)
        Me.chartsOutlinePanel.Controls.Add(Me.AddOutlineChartRB)
        Me.chartsOutlinePanel.Controls.Add(Me.RemoveOutlineRB)
        Me.chartsOutlinePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsOutlinePanel.Location = New System.Drawing.Point(15, 29)
        Me.chartsOutlinePanel.Name = "chartsOutlinePanel"
        Me.chartsOutlinePanel.Padding = New System.Windows.Forms.Padding(45, 0, 10, 9)
        Me.chartsOutlinePanel.Size = New System.Drawing.Size(601, 234)
        Me.chartsOutlinePanel.TabIndex = 34
        Me.chartsOutlinePanel.Visible = False
        '
        'TableLayoutPanel33
        '
        Me.TableLayoutPanel33.AutoSize = True
        Me.TableLayoutPanel33.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel33.ColumnCount = 2
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel33.Controls.Add(Me.chartsOutlineDashStyleCB, 1, 3)
        Me.TableLayoutPanel33.Controls.Add(Me.chartsOutlineWidthNB, 1, 2)
        Me.TableLayoutPanel33.Controls.Add(Me.CheckBox8, 0, 3)
        Me.TableLayoutPanel33.Controls.Add(Me.CheckBox7, 0, 2)
        Me.TableLayoutPanel33.Controls.Add(Me.CheckBox3, 0, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.chartsOutlineColorCB, 1, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.CheckBox5, 0, 1)
        Me.TableLayoutPanel33.Controls.Add(Me.chartsOutlineTransparencyNB, 1, 1)
        Me.TableLayoutPanel33.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel33.Location = New System.Drawing.Point(45, 85)
        Me.TableLayoutPanel33.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel33.Name = "TableLayoutPanel33"
        Me.TableLayoutPanel33.Padding = New System.Windows.Forms.Padding(25, 0, 0, 0)
        Me.TableLayoutPanel33.RowCount = 4
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel33.Size = New System.Drawing.Size(546, 140)
        Me.TableLayoutPanel33.TabIndex = 3
        Me.TableLayoutPanel33.Visible = False
        '
        'chartsOutlineDashStyleCB
        '
        Me.chartsOutlineDashStyleCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsOutlineDashStyleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chartsOutlineDashStyleCB.FormattingEnabled = True
        Me.chartsOutlineDashStyleCB.Location = New System.Drawing.Point(392, 108)
        Me.chartsOutlineDashStyleCB.Name = "chartsOutlineDashStyleCB"
        Me.chartsOutlineDashStyleCB.Size = New System.Drawing.Size(151, 29)
        Me.chartsOutlineDashStyleCB.TabIndex = 7
        '
        'chartsOutlineWidthNB
        '
        Me.chartsOutlineWidthNB.DecimalPlaces = 2
        Me.chartsOutlineWidthNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsOutlineWidthNB.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.chartsOutlineWidthNB.Location = New System.Drawing.Point(391, 72)
        Me.chartsOutlineWidthNB.Margin = New System.Windows.Forms.Padding(2)
        Me.chartsOutlineWidthNB.Name = "chartsOutlineWidthNB"
        Me.chartsOutlineWidthNB.Size = New System.Drawing.Size(153, 29)
        Me.chartsOutlineWidthNB.TabIndex = 5
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox8.Location = New System.Drawing.Point(25, 105)
        Me.CheckBox8.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(364, 35)
        Me.CheckBox8.TabIndex = 6
        Me.CheckBox8.Text = "Dash type"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox7.Location = New System.Drawing.Point(25, 70)
        Me.CheckBox7.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(364, 35)
        Me.CheckBox7.TabIndex = 4
        Me.CheckBox7.Text = "Width"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox3.Location = New System.Drawing.Point(25, 0)
        Me.CheckBox3.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(364, 35)
        Me.CheckBox3.TabIndex = 0
        Me.CheckBox3.Text = "Color"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'chartsOutlineColorCB
        '
        Me.chartsOutlineColorCB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chartsOutlineColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsOutlineColorCB.FormattingEnabled = True
        Me.chartsOutlineColorCB.Location = New System.Drawing.Point(392, 3)
        Me.chartsOutlineColorCB.Name = "chartsOutlineColorCB"
        Me.chartsOutlineColorCB.Size = New System.Drawing.Size(151, 29)
        Me.chartsOutlineColorCB.TabIndex = 1
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox5.Location = New System.Drawing.Point(25, 35)
        Me.CheckBox5.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(364, 35)
        Me.CheckBox5.TabIndex = 2
        Me.CheckBox5.Text = "Transparency"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'chartsOutlineTransparencyNB
        '
        Me.chartsOutlineTransparencyNB.DecimalPlaces = 2
        Me.chartsOutlineTransparencyNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsOutlineTransparencyNB.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.chartsOutlineTransparencyNB.Location = New System.Drawing.Point(392, 38)
        Me.chartsOutlineTransparencyNB.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.chartsOutlineTransparencyNB.Name = "chartsOutlineTransparencyNB"
        Me.chartsOutlineTransparencyNB.Size = New System.Drawing.Size(151, 29)
        Me.chartsOutlineTransparencyNB.TabIndex = 3
        '
        'ChangeIfExistsOutlineChartRB
        '
        Me.ChangeIfExistsOutlineChartRB.AutoSize = True
        Me.ChangeIfExistsOutlineChartRB.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChangeIfExistsOutlineChartRB.Location = New System.Drawing.Point(45, 55)
        Me.ChangeIfExistsOutlineChartRB.Name = "ChangeIfExistsOutlineChartRB"
        Me.ChangeIfExistsOutlineChartRB.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.ChangeIfExistsOutlineChartRB.Size = New System.Drawing.Size(546, 30)
        Me.ChangeIfExistsOutlineChartRB.TabIndex = 2
        Me.ChangeIfExistsOutlineChartRB.Text = "Change outline only if it exists"
        Me.ChangeIfExistsOutlineChartRB.UseVisualStyleBackColor = True
        '
        'AddOutlineChartRB
        '
        Me.AddOutlineChartRB.AutoSize = True
        Me.AddOutlineChartRB.Dock = System.Windows.Forms.DockStyle.Top
        Me.AddOutlineChartRB.Location = New System.Drawing.Point(45, 30)
        Me.AddOutlineChartRB.Name = "AddOutlineChartRB"
        Me.AddOutlineChartRB.Size = New System.Drawing.Size(546, 25)
        Me.AddOutlineChartRB.TabIndex = 1
        Me.AddOutlineChartRB.Text = "Add outline"
        Me.AddOutlineChartRB.UseVisualStyleBackColor = True
        '
        'RemoveOutlineRB
        '
        Me.RemoveOutlineRB.AutoSize = True
        Me.RemoveOutlineRB.Checked = True
        Me.RemoveOutlineRB.Dock = System.Windows.Forms.DockStyle.Top
        Me.RemoveOutlineRB.Location = New System.Drawing.Point(45, 0)
        Me.RemoveOutlineRB.Name = "RemoveOutlineRB"
        Me.RemoveOutlineRB.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.RemoveOutlineRB.Size = New System.Drawing.Size(546, 30)
        Me.RemoveOutlineRB.TabIndex = 0
        Me.RemoveOutlineRB.TabStop = True
        Me.RemoveOutlineRB.Text = "Remove outline"
        Me.RemoveOutlineRB.UseVisualStyleBackColor = True
        '
        'ApplyChangesChartsOutline
        '
        Me.ApplyChangesChartsOutline.AutoSize = True
        Me.ApplyChangesChartsOutline.Dock = System.Windows.Forms.DockStyle.Top
        Me.ApplyChangesChartsOutline.Location = New System.Drawing.Point(15, 0)
        Me.ApplyChangesChartsOutline.Name = "ApplyChangesChartsOutline"
        Me.ApplyChangesChartsOutline.Padding = New System.Windows.Forms.Padding(15, 2, 0, 2)
        Me.ApplyChangesChartsOutline.Size = New System.Drawing.Size(601, 29)
        Me.ApplyChangesChartsOutline.TabIndex = 25
        Me.ApplyChangesChartsOutline.Text = "  Apply changes to outline"
        Me.ApplyChangesChartsOutline.UseVisualStyleBackColor = True
        '
        'OutlineChart
        '
        Me.OutlineChart.BackColor = System.Drawing.Color.Transparent
        Me.OutlineChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.OutlineChart.Dock = System.Windows.Forms.DockStyle.Top
        Me.OutlineChart.FlatAppearance.BorderSize = 0
        Me.OutlineChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OutlineChart.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutlineChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutlineChart.Location = New System.Drawing.Point(10, 758)
        Me.OutlineChart.Margin = New System.Windows.Forms.Padding(0)
        Me.OutlineChart.Name = "OutlineChart"
        Me.OutlineChart.Size = New System.Drawing.Size(616, 32)
        Me.OutlineChart.TabIndex = 8
        Me.OutlineChart.Text = "  Outline / Border"
        Me.OutlineChart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutlineChart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OutlineChart.UseVisualStyleBackColor = False
        '
        'chartsFillParentPanel
        '
        Me.chartsFillParentPanel.AutoSize = True
        Me.chartsFillParentPanel.Controls.Add(Me.Panel8)
        Me.chartsFillParentPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsFillParentPanel.Location = New System.Drawing.Point(10, 567)
        Me.chartsFillParentPanel.Name = "chartsFillParentPanel"
        Me.chartsFillParentPanel.Size = New System.Drawing.Size(616, 191)
        Me.chartsFillParentPanel.TabIndex = 7
        '
        'Panel8
        '
        Me.Panel8.AutoSize = True
        Me.Panel8.Controls.Add(Me.chartsFillPanel)
        Me.Panel8.Controls.Add(Me.ApplyChangesChartsFill)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.Panel8.Size = New System.Drawing.Size(616, 191)
        Me.Panel8.TabIndex = 1
        Me.Panel8.Visible = False
        '
        'chartsFillPanel
        '
        Me.chartsFillPanel.AutoSize = True
        Me.chartsFillPanel.Controls.Add(Me.TableLayoutPanel31)
        Me.chartsFillPanel.Controls.Add(Me.ChangeIfExistsFillChartRB)
        Me.chartsFillPanel.Controls.Add(Me.AddFillChartRB)
        Me.chartsFillPanel.Controls.Add(Me.RemoveFillRB)
        Me.chartsFillPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsFillPanel.Location = New System.Drawing.Point(15, 27)
        Me.chartsFillPanel.Name = "chartsFillPanel"
        Me.chartsFillPanel.Padding = New System.Windows.Forms.Padding(45, 0, 10, 9)
        Me.chartsFillPanel.Size = New System.Drawing.Size(601, 164)
        Me.chartsFillPanel.TabIndex = 34
        Me.chartsFillPanel.Visible = False
        '
        'TableLayoutPanel31
        '
        Me.TableLayoutPanel31.AutoSize = True
        Me.TableLayoutPanel31.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel31.ColumnCount = 2
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel31.Controls.Add(Me.chartsFillTransparency, 1, 1)
        Me.TableLayoutPanel31.Controls.Add(Me.chartsFillColorChk, 0, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.chartsFillColor, 1, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.chartsFillColorTransparency, 0, 1)
        Me.TableLayoutPanel31.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel31.Location = New System.Drawing.Point(45, 85)
        Me.TableLayoutPanel31.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel31.Name = "TableLayoutPanel31"
        Me.TableLayoutPanel31.Padding = New System.Windows.Forms.Padding(25, 0, 0, 0)
        Me.TableLayoutPanel31.RowCount = 2
        Me.TableLayoutPanel31.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel31.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel31.Size = New System.Drawing.Size(546, 70)
        Me.TableLayoutPanel31.TabIndex = 3
        Me.TableLayoutPanel31.Visible = False
        '
        'chartsFillTransparency
        '
        Me.chartsFillTransparency.DecimalPlaces = 2
        Me.chartsFillTransparency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsFillTransparency.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.chartsFillTransparency.Location = New System.Drawing.Point(391, 37)
        Me.chartsFillTransparency.Margin = New System.Windows.Forms.Padding(2)
        Me.chartsFillTransparency.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.chartsFillTransparency.Name = "chartsFillTransparency"
        Me.chartsFillTransparency.Size = New System.Drawing.Size(153, 29)
        Me.chartsFillTransparency.TabIndex = 3
        '
        'chartsFillColorChk
        '
        Me.chartsFillColorChk.AutoSize = True
        Me.chartsFillColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsFillColorChk.Location = New System.Drawing.Point(25, 0)
        Me.chartsFillColorChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsFillColorChk.Name = "chartsFillColorChk"
        Me.chartsFillColorChk.Size = New System.Drawing.Size(364, 35)
        Me.chartsFillColorChk.TabIndex = 0
        Me.chartsFillColorChk.Text = "Color"
        Me.chartsFillColorChk.UseVisualStyleBackColor = True
        '
        'chartsFillColor
        '
        Me.chartsFillColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.chartsFillColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsFillColor.FormattingEnabled = True
        Me.chartsFillColor.Location = New System.Drawing.Point(392, 3)
        Me.chartsFillColor.Name = "chartsFillColor"
        Me.chartsFillColor.Size = New System.Drawing.Size(151, 29)
        Me.chartsFillColor.TabIndex = 1
        '
        'chartsFillColorTransparency
        '
        Me.chartsFillColorTransparency.AutoSize = True
        Me.chartsFillColorTransparency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsFillColorTransparency.Location = New System.Drawing.Point(25, 35)
        Me.chartsFillColorTransparency.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsFillColorTransparency.Name = "chartsFillColorTransparency"
        Me.chartsFillColorTransparency.Size = New System.Drawing.Size(364, 35)
        Me.chartsFillColorTransparency.TabIndex = 2
        Me.chartsFillColorTransparency.Text = "Transparency"
        Me.chartsFillColorTransparency.UseVisualStyleBackColor = True
        '
        'ChangeIfExistsFillChartRB
        '
        Me.ChangeIfExistsFillChartRB.AutoSize = True
        Me.ChangeIfExistsFillChartRB.Dock = System.Windows.Forms.DockStyle.Top
        Me.ChangeIfExistsFillChartRB.Location = New System.Drawing.Point(45, 55)
        Me.ChangeIfExistsFillChartRB.Name = "ChangeIfExistsFillChartRB"
        Me.ChangeIfExistsFillChartRB.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Me.ChangeIfExistsFillChartRB.Size = New System.Drawing.Size(546, 30)
        Me.ChangeIfExistsFillChartRB.TabIndex = 2
        Me.ChangeIfExistsFillChartRB.Text = "Change fill only if it exists"
        Me.ChangeIfExistsFillChartRB.UseVisualStyleBackColor = True
        '
        'AddFillChartRB
        '
        Me.AddFillChartRB.AutoSize = True
        Me.AddFillChartRB.Dock = System.Windows.Forms.DockStyle.Top
        Me.AddFillChartRB.Location = New System.Drawing.Point(45, 30)
        Me.AddFillChartRB.Name = "AddFillChartRB"
        Me.AddFillChartRB.Size = New System.Drawing.Size(546, 25)
        Me.AddFillChartRB.TabIndex = 1
        Me.AddFillChartRB.Text = "Add fill"
        Me.AddFillChartRB.UseVisualStyleBackColor = True
        '
        'RemoveFillRB
        '
        Me.RemoveFillRB.AutoSize = True
        Me.RemoveFillRB.Checked = True
        Me.RemoveFillRB.Dock = System.Windows.Forms.DockStyle.Top
        Me.RemoveFillRB.Location = New System.Drawing.Point(45, 0)
        Me.RemoveFillRB.Name = "RemoveFillRB"
        Me.RemoveFillRB.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.RemoveFillRB.Size = New System.Drawing.Size(546, 30)
        Me.RemoveFillRB.TabIndex = 0
        Me.RemoveFillRB.TabStop = True
        Me.RemoveFillRB.Text = "Remove fill"
        Me.RemoveFillRB.UseVisualStyleBackColor = True
        '
        'ApplyChangesChartsFill
        '
        Me.ApplyChangesChartsFill.AutoSize = True
        Me.ApplyChangesChartsFill.Dock = System.Windows.Forms.DockStyle.Top
        Me.ApplyChangesChartsFill.Location = New System.Drawing.Point(15, 0)
        Me.ApplyChangesChartsFill.Name = "ApplyChangesChartsFill"
        Me.ApplyChangesChartsFill.Padding = New System.Windows.Forms.Padding(15, 2, 0, 0)
        Me.ApplyChangesChartsFill.Size = New System.Drawing.Size(601, 27)
        Me.ApplyChangesChartsFill.TabIndex = 24
        Me.ApplyChangesChartsFill.Text = "  Apply changes to fill"
        Me.ApplyChangesChartsFill.UseVisualStyleBackColor = True
        '
        'FillChart
        '
        Me.FillChart.BackColor = System.Drawing.Color.Transparent
        Me.FillChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.FillChart.Dock = System.Windows.Forms.DockStyle.Top
        Me.FillChart.FlatAppearance.BorderSize = 0
        Me.FillChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FillChart.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FillChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FillChart.Location = New System.Drawing.Point(10, 535)
        Me.FillChart.Margin = New System.Windows.Forms.Padding(0)
        Me.FillChart.Name = "FillChart"
        Me.FillChart.Size = New System.Drawing.Size(616, 32)
        Me.FillChart.TabIndex = 6
        Me.FillChart.Text = "  Fill"
        Me.FillChart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FillChart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.FillChart.UseVisualStyleBackColor = False
        '
        'chartsFontsParentPanel
        '
        Me.chartsFontsParentPanel.AutoSize = True
        Me.chartsFontsParentPanel.Controls.Add(Me.chartsFontPanel)
        Me.chartsFontsParentPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsFontsParentPanel.Location = New System.Drawing.Point(10, 307)
        Me.chartsFontsParentPanel.Name = "chartsFontsParentPanel"
        Me.chartsFontsParentPanel.Size = New System.Drawing.Size(616, 228)
        Me.chartsFontsParentPanel.TabIndex = 5
        '
        'chartsFontPanel
        '
        Me.chartsFontPanel.AutoSize = True
        Me.chartsFontPanel.Controls.Add(Me.TableLayoutPanel44)
        Me.chartsFontPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsFontPanel.Location = New System.Drawing.Point(0, 0)
        Me.chartsFontPanel.Name = "chartsFontPanel"
        Me.chartsFontPanel.Padding = New System.Windows.Forms.Padding(30, 9, 10, 9)
        Me.chartsFontPanel.Size = New System.Drawing.Size(616, 228)
        Me.chartsFontPanel.TabIndex = 1
        Me.chartsFontPanel.Visible = False
        '
        'TableLayoutPanel44
        '
        Me.TableLayoutPanel44.AutoSize = True
        Me.TableLayoutPanel44.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel44.ColumnCount = 2
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel44.Controls.Add(Me.chartsBoldChk, 0, 1)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsFontIta, 1, 2)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsFontBold, 1, 1)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsColorChk, 0, 5)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsNameChk, 0, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsFontNameCB, 1, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsItalicChk, 0, 2)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsUnderlineChk, 0, 3)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsSizeChk, 0, 4)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsUnderlineCB, 1, 3)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsFontSizeCB, 1, 4)
        Me.TableLayoutPanel44.Controls.Add(Me.chartsFontColor, 1, 5)
        Me.TableLayoutPanel44.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel44.Location = New System.Drawing.Point(30, 9)
        Me.TableLayoutPanel44.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel44.Name = "TableLayoutPanel44"
        Me.TableLayoutPanel44.RowCount = 6
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel44.Size = New System.Drawing.Size(576, 210)
        Me.TableLayoutPanel44.TabIndex = 1
        '
        'chartsBoldChk
        '
        Me.chartsBoldChk.AutoSize = True
        Me.chartsBoldChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsBoldChk.Location = New System.Drawing.Point(0, 35)
        Me.chartsBoldChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsBoldChk.Name = "chartsBoldChk"
        Me.chartsBoldChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsBoldChk.TabIndex = 2
        Me.chartsBoldChk.Text = "Bold"
        Me.chartsBoldChk.UseVisualStyleBackColor = True
        '
        'chartsFontIta
        '
        Me.chartsFontIta.AutoSize = True
        Me.chartsFontIta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsFontIta.Location = New System.Drawing.Point(291, 73)
        Me.chartsFontIta.Name = "chartsFontIta"
        Me.chartsFontIta.Size = New System.Drawing.Size(282, 29)
        Me.chartsFontIta.TabIndex = 5
        Me.chartsFontIta.Text = "Yes"
        Me.chartsFontIta.UseVisualStyleBackColor = True
        '
        'chartsFontBold
        '
        Me.chartsFontBold.AutoSize = True
        Me.chartsFontBold.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsFontBold.Location = New System.Drawing.Point(291, 38)
        Me.chartsFontBold.Name = "chartsFontBold"
        Me.chartsFontBold.Size = New System.Drawing.Size(282, 29)
        Me.chartsFontBold.TabIndex = 3
        Me.chartsFontBold.Text = "Yes"
        Me.chartsFontBold.UseVisualStyleBackColor = True
        '
        'chartsColorChk
        '
        Me.chartsColorChk.AutoSize = True
        Me.chartsColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsColorChk.Location = New System.Drawing.Point(0, 175)
        Me.chartsColorChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsColorChk.Name = "chartsColorChk"
        Me.chartsColorChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsColorChk.TabIndex = 10
        Me.chartsColorChk.Text = "Color"
        Me.chartsColorChk.UseVisualStyleBackColor = True
        '
        'chartsNameChk
        '
        Me.chartsNameChk.AutoSize = True
        Me.chartsNameChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsNameChk.Location = New System.Drawing.Point(0, 0)
        Me.chartsNameChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsNameChk.Name = "chartsNameChk"
        Me.chartsNameChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsNameChk.TabIndex = 0
        Me.chartsNameChk.Text = "Name"
        Me.chartsNameChk.UseVisualStyleBackColor = True
        '
        'chartsFontNameCB
        '
        Me.chartsFontNameCB.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.chartsFontNameCB.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.chartsFontNameCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsFontNameCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chartsFontNameCB.FormattingEnabled = True
        Me.chartsFontNameCB.Location = New System.Drawing.Point(291, 3)
        Me.chartsFontNameCB.Name = "chartsFontNameCB"
        Me.chartsFontNameCB.Size = New System.Drawing.Size(282, 29)
        Me.chartsFontNameCB.TabIndex = 1
        '
        'chartsItalicChk
        '
        Me.chartsItalicChk.AutoSize = True
        Me.chartsItalicChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsItalicChk.Location = New System.Drawing.Point(0, 70)
        Me.chartsItalicChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsItalicChk.Name = "chartsItalicChk"
        Me.chartsItalicChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsItalicChk.TabIndex = 4
        Me.chartsItalicChk.Text = "Italic"
        Me.chartsItalicChk.UseVisualStyleBackColor = True
        '
        'chartsUnderlineChk
        '
        Me.chartsUnderlineChk.AutoSize = True
        Me.chartsUnderlineChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsUnderlineChk.Location = New System.Drawing.Point(0, 105)
        Me.chartsUnderlineChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsUnderlineChk.Name = "chartsUnderlineChk"
        Me.chartsUnderlineChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsUnderlineChk.TabIndex = 6
        Me.chartsUnderlineChk.Text = "Underline"
        Me.chartsUnderlineChk.UseVisualStyleBackColor = True
        '
        'chartsSizeChk
        '
        Me.chartsSizeChk.AutoSize = True
        Me.chartsSizeChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsSizeChk.Location = New System.Drawing.Point(0, 140)
        Me.chartsSizeChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsSizeChk.Name = "chartsSizeChk"
        Me.chartsSizeChk.Size = New System.Drawing.Size(288, 35)
        Me.chartsSizeChk.TabIndex = 8
        Me.chartsSizeChk.Text = "Size"
        Me.chartsSizeChk.UseVisualStyleBackColor = True
        '
        'chartsUnderlineCB
        '
        Me.chartsUnderlineCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsUnderlineCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.chartsUnderlineCB.FormattingEnabled = True
        Me.chartsUnderlineCB.Location = New System.Drawing.Point(291, 108)
        Me.chartsUnderlineCB.Name = "chartsUnderlineCB"
        Me.chartsUnderlineCB.Size = New System.Drawing.Size(282, 29)
        Me.chartsUnderlineCB.TabIndex = 7
        '
        'chartsFontSizeCB
        '
        Me.chartsFontSizeCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsFontSizeCB.FormattingEnabled = True
        Me.chartsFontSizeCB.Location = New System.Drawing.Point(291, 143)
        Me.chartsFontSizeCB.Name = "chartsFontSizeCB"
        Me.chartsFontSizeCB.Size = New System.Drawing.Size(282, 29)
        Me.chartsFontSizeCB.TabIndex = 9
        '
        'chartsFontColor
        '
        Me.chartsFontColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsFontColor.FormattingEnabled = True
        Me.chartsFontColor.Location = New System.Drawing.Point(291, 178)
        Me.chartsFontColor.Name = "chartsFontColor"
        Me.chartsFontColor.Size = New System.Drawing.Size(282, 29)
        Me.chartsFontColor.TabIndex = 11
        '
        'FontChart
        '
        Me.FontChart.BackColor = System.Drawing.Color.Transparent
        Me.FontChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.FontChart.Dock = System.Windows.Forms.DockStyle.Top
        Me.FontChart.FlatAppearance.BorderSize = 0
        Me.FontChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.FontChart.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FontChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FontChart.Location = New System.Drawing.Point(10, 275)
        Me.FontChart.Margin = New System.Windows.Forms.Padding(0)
        Me.FontChart.Name = "FontChart"
        Me.FontChart.Size = New System.Drawing.Size(616, 32)
        Me.FontChart.TabIndex = 4
        Me.FontChart.Text = "  Font"
        Me.FontChart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.FontChart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.FontChart.UseVisualStyleBackColor = False
        '
        'chartsPosandSizeParentPanel
        '
        Me.chartsPosandSizeParentPanel.AutoSize = True
        Me.chartsPosandSizeParentPanel.Controls.Add(Me.chartsPositionandSizePanel)
        Me.chartsPosandSizeParentPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsPosandSizeParentPanel.Location = New System.Drawing.Point(10, 117)
        Me.chartsPosandSizeParentPanel.Name = "chartsPosandSizeParentPanel"
        Me.chartsPosandSizeParentPanel.Size = New System.Drawing.Size(616, 158)
        Me.chartsPosandSizeParentPanel.TabIndex = 3
        '
        'chartsPositionandSizePanel
        '
        Me.chartsPositionandSizePanel.AutoSize = True
        Me.chartsPositionandSizePanel.Controls.Add(Me.chartsSizeTLP)
        Me.chartsPositionandSizePanel.Controls.Add(Me.chartsPosTLP)
        Me.chartsPositionandSizePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsPositionandSizePanel.Location = New System.Drawing.Point(0, 0)
        Me.chartsPositionandSizePanel.Name = "chartsPositionandSizePanel"
        Me.chartsPositionandSizePanel.Padding = New System.Windows.Forms.Padding(30, 9, 10, 9)
        Me.chartsPositionandSizePanel.Size = New System.Drawing.Size(616, 158)
        Me.chartsPositionandSizePanel.TabIndex = 1
        Me.chartsPositionandSizePanel.Visible = False
        '
        'chartsSizeTLP
        '
        Me.chartsSizeTLP.AutoSize = True
        Me.chartsSizeTLP.ColumnCount = 2
        Me.chartsSizeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.chartsSizeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.chartsSizeTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.chartsSizeTLP.Controls.Add(Me.chartsHeightNB, 1, 0)
        Me.chartsSizeTLP.Controls.Add(Me.chartsHeightChk, 0, 0)
        Me.chartsSizeTLP.Controls.Add(Me.chartsWidthChk, 0, 1)
        Me.chartsSizeTLP.Controls.Add(Me.chartsWidthNB, 1, 1)
        Me.chartsSizeTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsSizeTLP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chartsSizeTLP.Location = New System.Drawing.Point(30, 79)
        Me.chartsSizeTLP.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsSizeTLP.Name = "chartsSizeTLP"
        Me.chartsSizeTLP.RowCount = 2
        Me.chartsSizeTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.chartsSizeTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.chartsSizeTLP.Size = New System.Drawing.Size(576, 70)
        Me.chartsSizeTLP.TabIndex = 1
        '
        'chartsHeightNB
        '
        Me.chartsHeightNB.DecimalPlaces = 2
        Me.chartsHeightNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsHeightNB.Location = New System.Drawing.Point(406, 3)
        Me.chartsHeightNB.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.chartsHeightNB.Name = "chartsHeightNB"
        Me.chartsHeightNB.Size = New System.Drawing.Size(167, 29)
        Me.chartsHeightNB.TabIndex = 5
        '
        'chartsHeightChk
        '
        Me.chartsHeightChk.AutoSize = True
        Me.chartsHeightChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsHeightChk.Location = New System.Drawing.Point(0, 0)
    End Sub
End Class
