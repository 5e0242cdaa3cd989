Partial Class FormatSettings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormatSettings))
        Me.chartsHeightChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsHeightChk.Name = "chartsHeightChk"
        Me.chartsHeightChk.Size = New System.Drawing.Size(403, 35)
        Me.chartsHeightChk.TabIndex = 4
        Me.chartsHeightChk.Text = "Height"
        Me.chartsHeightChk.UseVisualStyleBackColor = True
        '
        'chartsWidthChk
        '
        Me.chartsWidthChk.AutoSize = True
        Me.chartsWidthChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsWidthChk.Location = New System.Drawing.Point(0, 35)
        Me.chartsWidthChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsWidthChk.Name = "chartsWidthChk"
        Me.chartsWidthChk.Size = New System.Drawing.Size(403, 35)
        Me.chartsWidthChk.TabIndex = 6
        Me.chartsWidthChk.Text = "Width"
        Me.chartsWidthChk.UseVisualStyleBackColor = True
        '
        'chartsWidthNB
        '
        Me.chartsWidthNB.DecimalPlaces = 2
        Me.chartsWidthNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsWidthNB.Location = New System.Drawing.Point(406, 38)
        Me.chartsWidthNB.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.chartsWidthNB.Name = "chartsWidthNB"
        Me.chartsWidthNB.Size = New System.Drawing.Size(167, 29)
        Me.chartsWidthNB.TabIndex = 7
        '
        'chartsPosTLP
        '
        Me.chartsPosTLP.AutoSize = True
        Me.chartsPosTLP.ColumnCount = 2
        Me.chartsPosTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.chartsPosTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.chartsPosTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.chartsPosTLP.Controls.Add(Me.chartsPositionTopChk, 0, 0)
        Me.chartsPosTLP.Controls.Add(Me.chartsPositionLeftChk, 0, 1)
        Me.chartsPosTLP.Controls.Add(Me.chartsPosTopNB, 1, 0)
        Me.chartsPosTLP.Controls.Add(Me.chartsPosLeftNB, 1, 1)
        Me.chartsPosTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsPosTLP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chartsPosTLP.Location = New System.Drawing.Point(30, 9)
        Me.chartsPosTLP.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsPosTLP.Name = "chartsPosTLP"
        Me.chartsPosTLP.RowCount = 2
        Me.chartsPosTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.chartsPosTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.chartsPosTLP.Size = New System.Drawing.Size(576, 70)
        Me.chartsPosTLP.TabIndex = 0
        '
        'chartsPositionTopChk
        '
        Me.chartsPositionTopChk.AutoSize = True
        Me.chartsPositionTopChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsPositionTopChk.Location = New System.Drawing.Point(0, 0)
        Me.chartsPositionTopChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsPositionTopChk.Name = "chartsPositionTopChk"
        Me.chartsPositionTopChk.Size = New System.Drawing.Size(403, 35)
        Me.chartsPositionTopChk.TabIndex = 0
        Me.chartsPositionTopChk.Text = "Position (Top)"
        Me.chartsPositionTopChk.UseVisualStyleBackColor = True
        '
        'chartsPositionLeftChk
        '
        Me.chartsPositionLeftChk.AutoSize = True
        Me.chartsPositionLeftChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsPositionLeftChk.Location = New System.Drawing.Point(0, 35)
        Me.chartsPositionLeftChk.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsPositionLeftChk.Name = "chartsPositionLeftChk"
        Me.chartsPositionLeftChk.Size = New System.Drawing.Size(403, 35)
        Me.chartsPositionLeftChk.TabIndex = 2
        Me.chartsPositionLeftChk.Text = "Position (Left)"
        Me.chartsPositionLeftChk.UseVisualStyleBackColor = True
        '
        'chartsPosTopNB
        '
        Me.chartsPosTopNB.DecimalPlaces = 2
        Me.chartsPosTopNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsPosTopNB.Location = New System.Drawing.Point(406, 3)
        Me.chartsPosTopNB.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.chartsPosTopNB.Minimum = New Decimal(New Integer() {20000, 0, 0, -2147483648})
        Me.chartsPosTopNB.Name = "chartsPosTopNB"
        Me.chartsPosTopNB.Size = New System.Drawing.Size(167, 29)
        Me.chartsPosTopNB.TabIndex = 1
        '
        'chartsPosLeftNB
        '
        Me.chartsPosLeftNB.DecimalPlaces = 2
        Me.chartsPosLeftNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsPosLeftNB.Location = New System.Drawing.Point(406, 38)
        Me.chartsPosLeftNB.Maximum = New Decimal(New Integer() {20000, 0, 0, 0})
        Me.chartsPosLeftNB.Minimum = New Decimal(New Integer() {20000, 0, 0, -2147483648})
        Me.chartsPosLeftNB.Name = "chartsPosLeftNB"
        Me.chartsPosLeftNB.Size = New System.Drawing.Size(167, 29)
        Me.chartsPosLeftNB.TabIndex = 3
        '
        'PosAndSizeChart
        '
        Me.PosAndSizeChart.BackColor = System.Drawing.Color.Transparent
        Me.PosAndSizeChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PosAndSizeChart.Dock = System.Windows.Forms.DockStyle.Top
        Me.PosAndSizeChart.FlatAppearance.BorderSize = 0
        Me.PosAndSizeChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PosAndSizeChart.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PosAndSizeChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PosAndSizeChart.Location = New System.Drawing.Point(10, 85)
        Me.PosAndSizeChart.Margin = New System.Windows.Forms.Padding(0)
        Me.PosAndSizeChart.Name = "PosAndSizeChart"
        Me.PosAndSizeChart.Size = New System.Drawing.Size(616, 32)
        Me.PosAndSizeChart.TabIndex = 2
        Me.PosAndSizeChart.Text = "  Position and Size"
        Me.PosAndSizeChart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PosAndSizeChart.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.PosAndSizeChart.UseVisualStyleBackColor = False
        '
        'chartsTextPanel
        '
        Me.chartsTextPanel.AutoSize = True
        Me.chartsTextPanel.Controls.Add(Me.titleTextTLP)
        Me.chartsTextPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsTextPanel.Location = New System.Drawing.Point(10, 32)
        Me.chartsTextPanel.Name = "chartsTextPanel"
        Me.chartsTextPanel.Padding = New System.Windows.Forms.Padding(30, 9, 10, 9)
        Me.chartsTextPanel.Size = New System.Drawing.Size(616, 53)
        Me.chartsTextPanel.TabIndex = 1
        Me.chartsTextPanel.Visible = False
        '
        'titleTextTLP
        '
        Me.titleTextTLP.AutoSize = True
        Me.titleTextTLP.ColumnCount = 2
        Me.titleTextTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.titleTextTLP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.titleTextTLP.Controls.Add(Me.chartsTextCHK, 0, 0)
        Me.titleTextTLP.Controls.Add(Me.chartsTextTB, 1, 0)
        Me.titleTextTLP.Dock = System.Windows.Forms.DockStyle.Top
        Me.titleTextTLP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.titleTextTLP.Location = New System.Drawing.Point(30, 9)
        Me.titleTextTLP.Margin = New System.Windows.Forms.Padding(0)
        Me.titleTextTLP.Name = "titleTextTLP"
        Me.titleTextTLP.RowCount = 1
        Me.titleTextTLP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.titleTextTLP.Size = New System.Drawing.Size(576, 35)
        Me.titleTextTLP.TabIndex = 1
        '
        'chartsTextCHK
        '
        Me.chartsTextCHK.AutoSize = True
        Me.chartsTextCHK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsTextCHK.Location = New System.Drawing.Point(0, 0)
        Me.chartsTextCHK.Margin = New System.Windows.Forms.Padding(0)
        Me.chartsTextCHK.Name = "chartsTextCHK"
        Me.chartsTextCHK.Size = New System.Drawing.Size(288, 35)
        Me.chartsTextCHK.TabIndex = 0
        Me.chartsTextCHK.Text = "Title text"
        Me.chartsTextCHK.UseVisualStyleBackColor = True
        '
        'chartsTextTB
        '
        Me.chartsTextTB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsTextTB.Location = New System.Drawing.Point(291, 3)
        Me.chartsTextTB.Name = "chartsTextTB"
        Me.chartsTextTB.Size = New System.Drawing.Size(282, 29)
        Me.chartsTextTB.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(10, 0)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(616, 32)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = " Text"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel50
        '
        Me.Panel50.AutoSize = True
        Me.Panel50.Controls.Add(Me.chartsAddElementPanel)
        Me.Panel50.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel50.Location = New System.Drawing.Point(0, 57)
        Me.Panel50.Name = "Panel50"
        Me.Panel50.Padding = New System.Windows.Forms.Padding(20, 0, 15, 0)
        Me.Panel50.Size = New System.Drawing.Size(626, 80)
        Me.Panel50.TabIndex = 1
        '
        'chartsAddElementPanel
        '
        Me.chartsAddElementPanel.AutoSize = True
        Me.chartsAddElementPanel.Controls.Add(Me.elementChangeChk)
        Me.chartsAddElementPanel.Controls.Add(Me.elementAddChk)
        Me.chartsAddElementPanel.Controls.Add(Me.RemoveElement)
        Me.chartsAddElementPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsAddElementPanel.Location = New System.Drawing.Point(20, 0)
        Me.chartsAddElementPanel.Name = "chartsAddElementPanel"
        Me.chartsAddElementPanel.Padding = New System.Windows.Forms.Padding(30, 0, 0, 5)
        Me.chartsAddElementPanel.Size = New System.Drawing.Size(591, 80)
        Me.chartsAddElementPanel.TabIndex = 2
        '
        'elementChangeChk
        '
        Me.elementChangeChk.AutoSize = True
        Me.elementChangeChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.elementChangeChk.Location = New System.Drawing.Point(30, 50)
        Me.elementChangeChk.Name = "elementChangeChk"
        Me.elementChangeChk.Size = New System.Drawing.Size(561, 25)
        Me.elementChangeChk.TabIndex = 2
        Me.elementChangeChk.Text = "Change element only if it exists"
        Me.elementChangeChk.UseVisualStyleBackColor = True
        '
        'elementAddChk
        '
        Me.elementAddChk.AutoSize = True
        Me.elementAddChk.Dock = System.Windows.Forms.DockStyle.Top
        Me.elementAddChk.Location = New System.Drawing.Point(30, 25)
        Me.elementAddChk.Name = "elementAddChk"
        Me.elementAddChk.Size = New System.Drawing.Size(561, 25)
        Me.elementAddChk.TabIndex = 1
        Me.elementAddChk.Text = "Add element and change"
        Me.elementAddChk.UseVisualStyleBackColor = True
        '
        'RemoveElement
        '
        Me.RemoveElement.AutoSize = True
        Me.RemoveElement.Checked = True
        Me.RemoveElement.Dock = System.Windows.Forms.DockStyle.Top
        Me.RemoveElement.Location = New System.Drawing.Point(30, 0)
        Me.RemoveElement.Name = "RemoveElement"
        Me.RemoveElement.Size = New System.Drawing.Size(561, 25)
        Me.RemoveElement.TabIndex = 0
        Me.RemoveElement.TabStop = True
        Me.RemoveElement.Text = "Remove element"
        Me.RemoveElement.UseVisualStyleBackColor = True
        '
        'ApplyChangesChartsElement
        '
        Me.ApplyChangesChartsElement.AutoSize = True
        Me.ApplyChangesChartsElement.Dock = System.Windows.Forms.DockStyle.Top
        Me.ApplyChangesChartsElement.Location = New System.Drawing.Point(0, 30)
        Me.ApplyChangesChartsElement.Name = "ApplyChangesChartsElement"
        Me.ApplyChangesChartsElement.Padding = New System.Windows.Forms.Padding(10, 0, 0, 2)
        Me.ApplyChangesChartsElement.Size = New System.Drawing.Size(626, 27)
        Me.ApplyChangesChartsElement.TabIndex = 0
        Me.ApplyChangesChartsElement.Text = "  Apply changes"
        Me.ApplyChangesChartsElement.UseVisualStyleBackColor = True
        Me.ApplyChangesChartsElement.Visible = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label60.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(0, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Padding = New System.Windows.Forms.Padding(5, 2, 0, 7)
        Me.Label60.Size = New System.Drawing.Size(74, 30)
        Me.Label60.TabIndex = 12
        Me.Label60.Text = "Label60"
        Me.Label60.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chartAreaStrip, Me.chartPlotStrip, Me.chartTitleStrip, Me.legendButton, Me.ToolStripDropDownButton1, Me.ToolStripDropDownButton2, Me.ToolStripDropDownButton3})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(15, 37)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip2.Size = New System.Drawing.Size(147, 500)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.TabStop = True
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'chartAreaStrip
        '
        Me.chartAreaStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.chartAreaStrip.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chartAreaStrip.Image = CType(resources.GetObject("chartAreaStrip.Image"), System.Drawing.Image)
        Me.chartAreaStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chartAreaStrip.Name = "chartAreaStrip"
        Me.chartAreaStrip.Size = New System.Drawing.Size(144, 25)
        Me.chartAreaStrip.Text = "Chart Area"
        Me.chartAreaStrip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chartPlotStrip
        '
        Me.chartPlotStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.chartPlotStrip.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chartPlotStrip.Image = CType(resources.GetObject("chartPlotStrip.Image"), System.Drawing.Image)
        Me.chartPlotStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chartPlotStrip.Name = "chartPlotStrip"
        Me.chartPlotStrip.Size = New System.Drawing.Size(144, 25)
        Me.chartPlotStrip.Text = "Plot Area"
        Me.chartPlotStrip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chartTitleStrip
        '
        Me.chartTitleStrip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.chartTitleStrip.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chartTitleStrip.Image = CType(resources.GetObject("chartTitleStrip.Image"), System.Drawing.Image)
        Me.chartTitleStrip.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.chartTitleStrip.Name = "chartTitleStrip"
        Me.chartTitleStrip.Size = New System.Drawing.Size(144, 25)
        Me.chartTitleStrip.Text = "Chart Title"
        Me.chartTitleStrip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'legendButton
        '
        Me.legendButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.legendButton.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.legendButton.Image = CType(resources.GetObject("legendButton.Image"), System.Drawing.Image)
        Me.legendButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.legendButton.Name = "legendButton"
        Me.legendButton.Size = New System.Drawing.Size(144, 25)
        Me.legendButton.Text = "Legend"
        Me.legendButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.verticalPrimaryTitleButton, Me.horizontalPrimaryTitleButton, Me.verticalSecondaryTitleButton, Me.horzintalSecondaryTitleButton})
        Me.ToolStripDropDownButton1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripDropDownButton1.Text = "Axis Title"
        Me.ToolStripDropDownButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'verticalPrimaryTitleButton
        '
        Me.verticalPrimaryTitleButton.Name = "verticalPrimaryTitleButton"
        Me.verticalPrimaryTitleButton.Size = New System.Drawing.Size(259, 34)
        Me.verticalPrimaryTitleButton.Text = "Primary Vertical"
        '
        'horizontalPrimaryTitleButton
        '
        Me.horizontalPrimaryTitleButton.Name = "horizontalPrimaryTitleButton"
        Me.horizontalPrimaryTitleButton.Size = New System.Drawing.Size(259, 34)
        Me.horizontalPrimaryTitleButton.Text = "Primary Horizontal"
        '
        'verticalSecondaryTitleButton
        '
        Me.verticalSecondaryTitleButton.Name = "verticalSecondaryTitleButton"
        Me.verticalSecondaryTitleButton.Size = New System.Drawing.Size(259, 34)
        Me.verticalSecondaryTitleButton.Text = "Secondary Vertical"
        '
        'horzintalSecondaryTitleButton
        '
        Me.horzintalSecondaryTitleButton.Name = "horzintalSecondaryTitleButton"
        Me.horzintalSecondaryTitleButton.Size = New System.Drawing.Size(259, 34)
        Me.horzintalSecondaryTitleButton.Text = "Secondary Horizontal"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.verticalPrimary, Me.horizontalPrimaryButton, Me.verticalSecondaryButton, Me.horizontalSecondaryButton})
        Me.ToolStripDropDownButton2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripDropDownButton2.Text = "Axis"
        Me.ToolStripDropDownButton2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'verticalPrimary
        '
        Me.verticalPrimary.Name = "verticalPrimary"
        Me.verticalPrimary.Size = New System.Drawing.Size(270, 34)
        Me.verticalPrimary.Text = "Primary Vertical"
        '
        'horizontalPrimaryButton
        '
        Me.horizontalPrimaryButton.Name = "horizontalPrimaryButton"
        Me.horizontalPrimaryButton.Size = New System.Drawing.Size(270, 34)
        Me.horizontalPrimaryButton.Text = "Primary Horizontal"
        '
        'verticalSecondaryButton
        '
        Me.verticalSecondaryButton.Name = "verticalSecondaryButton"
        Me.verticalSecondaryButton.Size = New System.Drawing.Size(270, 34)
        Me.verticalSecondaryButton.Text = "Secondary Vertical"
        '
        'horizontalSecondaryButton
        '
        Me.horizontalSecondaryButton.Name = "horizontalSecondaryButton"
        Me.horizontalSecondaryButton.Size = New System.Drawing.Size(270, 34)
        Me.horizontalSecondaryButton.Text = "Secondary Horizontal"
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.gridlinesPrimaryVertical, Me.gridlinesPrimaryHorizontal, Me.gridlinesSecondaryVertical, Me.gridlinesSecondaryHorizontal})
        Me.ToolStripDropDownButton3.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.ToolStripDropDownButton3.Image = CType(resources.GetObject("ToolStripDropDownButton3.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(144, 25)
        Me.ToolStripDropDownButton3.Text = "Gridlines"
        Me.ToolStripDropDownButton3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gridlinesPrimaryVertical
        '
        Me.gridlinesPrimaryVertical.Name = "gridlinesPrimaryVertical"
        Me.gridlinesPrimaryVertical.Size = New System.Drawing.Size(259, 34)
        Me.gridlinesPrimaryVertical.Text = "Primary Vertical"
        '
        'gridlinesPrimaryHorizontal
        '
        Me.gridlinesPrimaryHorizontal.Name = "gridlinesPrimaryHorizontal"
        Me.gridlinesPrimaryHorizontal.Size = New System.Drawing.Size(259, 34)
        Me.gridlinesPrimaryHorizontal.Text = "Primary Horizontal"
        '
        'gridlinesSecondaryVertical
        '
        Me.gridlinesSecondaryVertical.Name = "gridlinesSecondaryVertical"
        Me.gridlinesSecondaryVertical.Size = New System.Drawing.Size(259, 34)
        Me.gridlinesSecondaryVertical.Text = "Secondary Vertical"
        '
        'gridlinesSecondaryHorizontal
        '
        Me.gridlinesSecondaryHorizontal.Name = "gridlinesSecondaryHorizontal"
        Me.gridlinesSecondaryHorizontal.Size = New System.Drawing.Size(259, 34)
        Me.gridlinesSecondaryHorizontal.Text = "Secondary Horizontal"
        '
        'Panel57
        '
        Me.Panel57.AutoSize = True
        Me.Panel57.Controls.Add(Me.GroupBox10)
        Me.Panel57.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel57.Location = New System.Drawing.Point(0, 0)
        Me.Panel57.Name = "Panel57"
        Me.Panel57.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel57.Size = New System.Drawing.Size(849, 123)
        Me.Panel57.TabIndex = 0
        '
        'GroupBox10
        '
        Me.GroupBox10.AutoSize = True
        Me.GroupBox10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox10.Controls.Add(Me.Panel63)
        Me.GroupBox10.Controls.Add(Me.Panel65)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox10.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox10.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox10.Size = New System.Drawing.Size(829, 93)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Chart Formatting Shortcut"
        '
        'Panel63
        '
        Me.Panel63.AutoSize = True
        Me.Panel63.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel63.Controls.Add(Me.TableLayoutPanel47)
        Me.Panel63.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel63.Location = New System.Drawing.Point(15, 78)
        Me.Panel63.Name = "Panel63"
        Me.Panel63.Padding = New System.Windows.Forms.Padding(20, 0, 10, 0)
        Me.Panel63.Size = New System.Drawing.Size(799, 0)
        Me.Panel63.TabIndex = 1
        '
        'TableLayoutPanel47
        '
        Me.TableLayoutPanel47.AutoSize = True
        Me.TableLayoutPanel47.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel47.ColumnCount = 2
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 99.99999!))
        Me.TableLayoutPanel47.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel47.Location = New System.Drawing.Point(20, 0)
        Me.TableLayoutPanel47.Name = "TableLayoutPanel47"
        Me.TableLayoutPanel47.RowCount = 1
        Me.TableLayoutPanel47.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel47.Size = New System.Drawing.Size(769, 0)
        Me.TableLayoutPanel47.TabIndex = 14
        '
        'Panel65
        '
        Me.Panel65.AutoSize = True
        Me.Panel65.Controls.Add(Me.TableLayoutPanel48)
        Me.Panel65.Controls.Add(Me.TableLayoutPanel49)
        Me.Panel65.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel65.Location = New System.Drawing.Point(15, 37)
        Me.Panel65.Name = "Panel65"
        Me.Panel65.Size = New System.Drawing.Size(799, 41)
        Me.Panel65.TabIndex = 0
        '
        'TableLayoutPanel48
        '
        Me.TableLayoutPanel48.AutoSize = True
        Me.TableLayoutPanel48.ColumnCount = 2
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel48.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel48.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel48.Location = New System.Drawing.Point(0, 41)
        Me.TableLayoutPanel48.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel48.Name = "TableLayoutPanel48"
        Me.TableLayoutPanel48.RowCount = 1
        Me.TableLayoutPanel48.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel48.Size = New System.Drawing.Size(799, 0)
        Me.TableLayoutPanel48.TabIndex = 28
        '
        'TableLayoutPanel49
        '
        Me.TableLayoutPanel49.AutoSize = True
        Me.TableLayoutPanel49.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel49.ColumnCount = 3
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel49.Controls.Add(Me.changeChartFormatTypeCB, 0, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.populateFromChartButton, 1, 0)
        Me.TableLayoutPanel49.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel49.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel49.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel49.Name = "TableLayoutPanel49"
        Me.TableLayoutPanel49.RowCount = 1
        Me.TableLayoutPanel49.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel49.Size = New System.Drawing.Size(799, 41)
        Me.TableLayoutPanel49.TabIndex = 28
        '
        'changeChartFormatTypeCB
        '
        Me.changeChartFormatTypeCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.changeChartFormatTypeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.changeChartFormatTypeCB.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.changeChartFormatTypeCB.FormattingEnabled = True
        Me.changeChartFormatTypeCB.Location = New System.Drawing.Point(6, 6)
        Me.changeChartFormatTypeCB.Margin = New System.Windows.Forms.Padding(6)
        Me.changeChartFormatTypeCB.Name = "changeChartFormatTypeCB"
        Me.changeChartFormatTypeCB.Size = New System.Drawing.Size(387, 29)
        Me.changeChartFormatTypeCB.TabIndex = 0
        '
        'populateFromChartButton
        '
        Me.populateFromChartButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.populateFromChartButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.populateFromChartButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.populateFromChartButton.Location = New System.Drawing.Point(405, 6)
        Me.populateFromChartButton.Margin = New System.Windows.Forms.Padding(6)
        Me.populateFromChartButton.Name = "populateFromChartButton"
        Me.populateFromChartButton.Size = New System.Drawing.Size(187, 29)
        Me.populateFromChartButton.TabIndex = 1
        Me.populateFromChartButton.Text = "Populate From Chart"
        Me.populateFromChartButton.UseVisualStyleBackColor = True
        '
        'miniToolStrip
        '
        Me.miniToolStrip.AccessibleName = "New item selection"
        Me.miniToolStrip.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.miniToolStrip.AutoSize = False
        Me.miniToolStrip.CanOverflow = False
        Me.miniToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.miniToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.miniToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.miniToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.miniToolStrip.Location = New System.Drawing.Point(49, 232)
        Me.miniToolStrip.Name = "miniToolStrip"
        Me.miniToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.miniToolStrip.Size = New System.Drawing.Size(147, 301)
        Me.miniToolStrip.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage2.Controls.Add(Me.Panel27)
        Me.TabPage2.Controls.Add(Me.Panel28)
        Me.TabPage2.Location = New System.Drawing.Point(4, 48)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(849, 840)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Functional Settings"
        '
        'Panel27
        '
        Me.Panel27.AutoSize = True
        Me.Panel27.Controls.Add(Me.GroupBox2)
        Me.Panel27.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel27.Location = New System.Drawing.Point(0, 123)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel27.Size = New System.Drawing.Size(849, 123)
        Me.Panel27.TabIndex = 2
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel17)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox2.Size = New System.Drawing.Size(829, 93)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Symbols"
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.AutoSize = True
        Me.TableLayoutPanel17.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel17.ColumnCount = 3
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.SymbolsSaveButton, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.SymbolsCB, 1, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(15, 37)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(799, 41)
        Me.TableLayoutPanel17.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 21)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Customize symbol"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SymbolsSaveButton
        '
        Me.SymbolsSaveButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.SymbolsSaveButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SymbolsSaveButton.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SymbolsSaveButton.Location = New System.Drawing.Point(644, 6)
        Me.SymbolsSaveButton.Margin = New System.Windows.Forms.Padding(6)
        Me.SymbolsSaveButton.Name = "SymbolsSaveButton"
        Me.SymbolsSaveButton.Size = New System.Drawing.Size(149, 29)
        Me.SymbolsSaveButton.TabIndex = 4
        Me.SymbolsSaveButton.Text = "Change"
        Me.SymbolsSaveButton.UseVisualStyleBackColor = True
        '
        'SymbolsCB
        '
        Me.SymbolsCB.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.SymbolsCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SymbolsCB.FormattingEnabled = True
        Me.SymbolsCB.Items.AddRange(New Object() {"n.a.", "n/a", "0"})
        Me.SymbolsCB.Location = New System.Drawing.Point(245, 6)
        Me.SymbolsCB.Margin = New System.Windows.Forms.Padding(6)
        Me.SymbolsCB.Name = "SymbolsCB"
        Me.SymbolsCB.Size = New System.Drawing.Size(387, 29)
        Me.SymbolsCB.TabIndex = 3
        '
        'Panel28
        '
        Me.Panel28.AutoSize = True
        Me.Panel28.Controls.Add(Me.GroupBox3)
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel28.Location = New System.Drawing.Point(0, 0)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel28.Size = New System.Drawing.Size(849, 123)
        Me.Panel28.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.AutoSize = True
        Me.GroupBox3.Controls.Add(Me.TableLayoutPanel27)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox3.Size = New System.Drawing.Size(829, 93)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Add IFERROR to Formula"
        '
        'TableLayoutPanel27
        '
        Me.TableLayoutPanel27.AutoSize = True
        Me.TableLayoutPanel27.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel27.ColumnCount = 2
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel27.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.ifErrorCB, 1, 0)
        Me.TableLayoutPanel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel27.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableLayoutPanel27.Location = New System.Drawing.Point(15, 37)
        Me.TableLayoutPanel27.Name = "TableLayoutPanel27"
        Me.TableLayoutPanel27.RowCount = 1
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 99.99999!))
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel27.Size = New System.Drawing.Size(799, 41)
        Me.TableLayoutPanel27.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(393, 41)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Customize error message"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ifErrorCB
        '
        Me.ifErrorCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ifErrorCB.FormattingEnabled = True
        Me.ifErrorCB.Items.AddRange(New Object() {"n.a.", "n/a", "0"})
        Me.ifErrorCB.Location = New System.Drawing.Point(405, 6)
        Me.ifErrorCB.Margin = New System.Windows.Forms.Padding(6)
        Me.ifErrorCB.Name = "ifErrorCB"
        Me.ifErrorCB.Size = New System.Drawing.Size(388, 29)
        Me.ifErrorCB.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.Panel20)
        Me.TabPage1.Controls.Add(Me.Panel19)
        Me.TabPage1.Controls.Add(Me.Panel16)
        Me.TabPage1.Location = New System.Drawing.Point(4, 48)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(849, 840)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Formats"
        '
        'Panel20
        '
        Me.Panel20.AutoSize = True
        Me.Panel20.Controls.Add(Me.GroupBox6)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel20.Location = New System.Drawing.Point(0, 705)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel20.Size = New System.Drawing.Size(849, 123)
        Me.Panel20.TabIndex = 2
        '
        'GroupBox6
        '
        Me.GroupBox6.AutoSize = True
        Me.GroupBox6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox6.Controls.Add(Me.Panel12)
        Me.GroupBox6.Controls.Add(Me.Panel14)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox6.Size = New System.Drawing.Size(829, 93)
        Me.GroupBox6.TabIndex = 32
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Save Properties As"
        '
        'Panel12
        '
        Me.Panel12.AutoSize = True
        Me.Panel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel12.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(15, 78)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(20, 0, 10, 0)
        Me.Panel12.Size = New System.Drawing.Size(799, 0)
        Me.Panel12.TabIndex = 20
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 99.99999!))
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(20, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(769, 0)
        Me.TableLayoutPanel4.TabIndex = 14
        '
        'Panel14
        '
        Me.Panel14.AutoSize = True
        Me.Panel14.Controls.Add(Me.TableLayoutPanel7)
        Me.Panel14.Controls.Add(Me.TableLayoutPanel10)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel14.Location = New System.Drawing.Point(15, 37)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(799, 41)
        Me.Panel14.TabIndex = 29
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel7.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 41)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(799, 0)
        Me.TableLayoutPanel7.TabIndex = 28
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AutoSize = True
        Me.TableLayoutPanel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.ColumnCount = 3
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.UpdateButton, 1, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.saveAsCB, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.Button3, 2, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(799, 41)
        Me.TableLayoutPanel10.TabIndex = 28
        '
        'UpdateButton
        '
        Me.UpdateButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UpdateButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UpdateButton.Location = New System.Drawing.Point(405, 6)
        Me.UpdateButton.Margin = New System.Windows.Forms.Padding(6)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(187, 29)
        Me.UpdateButton.TabIndex = 1
        Me.UpdateButton.Text = "Save"
        Me.UpdateButton.UseVisualStyleBackColor = True
        '
        'saveAsCB
        '
        Me.saveAsCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.saveAsCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.saveAsCB.FormattingEnabled = True
        Me.saveAsCB.Location = New System.Drawing.Point(6, 6)
        Me.saveAsCB.Margin = New System.Windows.Forms.Padding(6)
        Me.saveAsCB.Name = "saveAsCB"
        Me.saveAsCB.Size = New System.Drawing.Size(387, 29)
        Me.saveAsCB.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(604, 6)
        Me.Button3.Margin = New System.Windows.Forms.Padding(6)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(189, 29)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Rename"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Panel19
        '
        Me.Panel19.AutoSize = True
        Me.Panel19.Controls.Add(Me.GroupBox4)
        Me.Panel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel19.Location = New System.Drawing.Point(0, 123)
        Me.Panel19.MinimumSize = New System.Drawing.Size(0, 365)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel19.Size = New System.Drawing.Size(849, 582)
        Me.Panel19.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.AutoSize = True
        Me.GroupBox4.Controls.Add(Me.Panel31)
        Me.GroupBox4.Controls.Add(Me.ToolStrip1)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox4.Size = New System.Drawing.Size(829, 552)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Format Properties"
        '
        'Panel31
        '
        Me.Panel31.AutoScroll = True
        Me.Panel31.Controls.Add(Me.relativePanel)
        Me.Panel31.Controls.Add(Me.outlineGroupPanel)
        Me.Panel31.Controls.Add(Me.sizePanel)
        Me.Panel31.Controls.Add(Me.fillPanel)
        Me.Panel31.Controls.Add(Me.outlinePanel)
        Me.Panel31.Controls.Add(Me.fontPanel)
        Me.Panel31.Controls.Add(Me.alignmentPanel)
        Me.Panel31.Controls.Add(Me.numberFormatPanel)
        Me.Panel31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel31.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel31.Location = New System.Drawing.Point(162, 37)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(652, 500)
        Me.Panel31.TabIndex = 1
        '
        'relativePanel
        '
        Me.relativePanel.AutoSize = True
        Me.relativePanel.Controls.Add(Me.TableLayoutPanel15)
        Me.relativePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.relativePanel.Location = New System.Drawing.Point(0, 1792)
        Me.relativePanel.Name = "relativePanel"
        Me.relativePanel.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        Me.relativePanel.Size = New System.Drawing.Size(626, 105)
        Me.relativePanel.TabIndex = 7
        Me.relativePanel.Visible = False
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.AutoSize = True
        Me.TableLayoutPanel15.ColumnCount = 2
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.changeColNB, 1, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.changeIndNB, 1, 2)
        Me.TableLayoutPanel15.Controls.Add(Me.changeRowNB, 1, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.changeRowChk, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.changeColChk, 0, 1)
        Me.TableLayoutPanel15.Controls.Add(Me.changeIndChk, 0, 2)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(15, 0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 3
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(596, 105)
        Me.TableLayoutPanel15.TabIndex = 17
        '
        'changeColNB
        '
        Me.changeColNB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.changeColNB.Location = New System.Drawing.Point(420, 38)
        Me.changeColNB.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.changeColNB.Minimum = New Decimal(New Integer() {7, 0, 0, -2147483648})
        Me.changeColNB.Name = "changeColNB"
        Me.changeColNB.Size = New System.Drawing.Size(173, 29)
        Me.changeColNB.TabIndex = 3
        '
        'changeIndNB
        '
        Me.changeIndNB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.changeIndNB.Location = New System.Drawing.Point(420, 73)
        Me.changeIndNB.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.changeIndNB.Minimum = New Decimal(New Integer() {250, 0, 0, -2147483648})
        Me.changeIndNB.Name = "changeIndNB"
        Me.changeIndNB.Size = New System.Drawing.Size(173, 29)
        Me.changeIndNB.TabIndex = 5
        '
        'changeRowNB
        '
        Me.changeRowNB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.changeRowNB.Location = New System.Drawing.Point(420, 3)
        Me.changeRowNB.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.changeRowNB.Minimum = New Decimal(New Integer() {7, 0, 0, -2147483648})
        Me.changeRowNB.Name = "changeRowNB"
        Me.changeRowNB.Size = New System.Drawing.Size(173, 29)
        Me.changeRowNB.TabIndex = 1
        '
        'changeRowChk
        '
        Me.changeRowChk.AutoSize = True
        Me.changeRowChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.changeRowChk.Location = New System.Drawing.Point(3, 3)
        Me.changeRowChk.Name = "changeRowChk"
        Me.changeRowChk.Size = New System.Drawing.Size(411, 29)
        Me.changeRowChk.TabIndex = 0
        Me.changeRowChk.Text = "Change row group/outline by"
        Me.changeRowChk.UseVisualStyleBackColor = True
        '
        'changeColChk
        '
        Me.changeColChk.AutoSize = True
        Me.changeColChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.changeColChk.Location = New System.Drawing.Point(3, 38)
        Me.changeColChk.Name = "changeColChk"
        Me.changeColChk.Size = New System.Drawing.Size(411, 29)
        Me.changeColChk.TabIndex = 2
        Me.changeColChk.Text = "Change column group/outline by"
        Me.changeColChk.UseVisualStyleBackColor = True
        '
        'changeIndChk
        '
        Me.changeIndChk.AutoSize = True
        Me.changeIndChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.changeIndChk.Location = New System.Drawing.Point(3, 73)
        Me.changeIndChk.Name = "changeIndChk"
        Me.changeIndChk.Size = New System.Drawing.Size(411, 29)
        Me.changeIndChk.TabIndex = 4
        Me.changeIndChk.Text = "Change indent by"
        Me.changeIndChk.UseVisualStyleBackColor = True
        '
        'outlineGroupPanel
        '
        Me.outlineGroupPanel.AutoSize = True
        Me.outlineGroupPanel.Controls.Add(Me.TableLayoutPanel11)
        Me.outlineGroupPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.outlineGroupPanel.Location = New System.Drawing.Point(0, 1721)
        Me.outlineGroupPanel.Name = "outlineGroupPanel"
        Me.outlineGroupPanel.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        Me.outlineGroupPanel.Size = New System.Drawing.Size(626, 71)
        Me.outlineGroupPanel.TabIndex = 6
        Me.outlineGroupPanel.Visible = False
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.OutGroupsRowNB, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.OutlineGroupsRow_Chk, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.OutlineGroupsCol_Chk, 0, 1)
        Me.TableLayoutPanel11.Controls.Add(Me.OutGroupsColNB, 1, 1)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(15, 0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 2
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(596, 71)
        Me.TableLayoutPanel11.TabIndex = 15
        '
        'OutGroupsRowNB
        '
        Me.OutGroupsRowNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutGroupsRowNB.Location = New System.Drawing.Point(420, 3)
        Me.OutGroupsRowNB.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.OutGroupsRowNB.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.OutGroupsRowNB.Name = "OutGroupsRowNB"
        Me.OutGroupsRowNB.Size = New System.Drawing.Size(173, 29)
        Me.OutGroupsRowNB.TabIndex = 1
        Me.OutGroupsRowNB.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'OutlineGroupsRow_Chk
        '
        Me.OutlineGroupsRow_Chk.AutoSize = True
        Me.OutlineGroupsRow_Chk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutlineGroupsRow_Chk.Location = New System.Drawing.Point(3, 3)
        Me.OutlineGroupsRow_Chk.Name = "OutlineGroupsRow_Chk"
        Me.OutlineGroupsRow_Chk.Size = New System.Drawing.Size(411, 29)
        Me.OutlineGroupsRow_Chk.TabIndex = 0
        Me.OutlineGroupsRow_Chk.Text = "Row group/outline level"
        Me.OutlineGroupsRow_Chk.UseVisualStyleBackColor = True
        '
        'OutlineGroupsCol_Chk
        '
        Me.OutlineGroupsCol_Chk.AutoSize = True
        Me.OutlineGroupsCol_Chk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutlineGroupsCol_Chk.Location = New System.Drawing.Point(3, 38)
        Me.OutlineGroupsCol_Chk.Name = "OutlineGroupsCol_Chk"
        Me.OutlineGroupsCol_Chk.Size = New System.Drawing.Size(411, 30)
        Me.OutlineGroupsCol_Chk.TabIndex = 2
        Me.OutlineGroupsCol_Chk.Text = "Column group/outline level"
        Me.OutlineGroupsCol_Chk.UseVisualStyleBackColor = True
        '
        'OutGroupsColNB
        '
        Me.OutGroupsColNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OutGroupsColNB.Location = New System.Drawing.Point(420, 38)
        Me.OutGroupsColNB.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.OutGroupsColNB.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.OutGroupsColNB.Name = "OutGroupsColNB"
        Me.OutGroupsColNB.Size = New System.Drawing.Size(173, 29)
        Me.OutGroupsColNB.TabIndex = 3
        Me.OutGroupsColNB.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'sizePanel
        '
        Me.sizePanel.AutoSize = True
        Me.sizePanel.Controls.Add(Me.TableLayoutPanel9)
        Me.sizePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.sizePanel.Location = New System.Drawing.Point(0, 1650)
        Me.sizePanel.Name = "sizePanel"
        Me.sizePanel.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        Me.sizePanel.Size = New System.Drawing.Size(626, 71)
        Me.sizePanel.TabIndex = 5
        Me.sizePanel.Visible = False
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.ColWidthNB, 1, 1)
        Me.TableLayoutPanel9.Controls.Add(Me.RowHeightNB, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.rowHeightChk, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.colWidthChk, 0, 1)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(15, 0)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 2
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(596, 71)
        Me.TableLayoutPanel9.TabIndex = 16
        '
        'ColWidthNB
        '
        Me.ColWidthNB.DecimalPlaces = 2
        Me.ColWidthNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColWidthNB.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.ColWidthNB.Location = New System.Drawing.Point(420, 38)
        Me.ColWidthNB.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.ColWidthNB.Name = "ColWidthNB"
        Me.ColWidthNB.Size = New System.Drawing.Size(173, 29)
        Me.ColWidthNB.TabIndex = 3
        Me.ColWidthNB.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RowHeightNB
        '
        Me.RowHeightNB.DecimalPlaces = 2
        Me.RowHeightNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RowHeightNB.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.RowHeightNB.Location = New System.Drawing.Point(420, 3)
        Me.RowHeightNB.Maximum = New Decimal(New Integer() {409, 0, 0, 0})
        Me.RowHeightNB.Name = "RowHeightNB"
        Me.RowHeightNB.Size = New System.Drawing.Size(173, 29)
    End Sub

End Class
