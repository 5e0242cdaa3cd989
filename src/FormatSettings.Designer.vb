Partial Class FormatSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Panel41 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel30 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.RenameCustomChartFormat = New System.Windows.Forms.Button()
        Me.saveChartsCB = New System.Windows.Forms.ComboBox()
        Me.Panel42 = New System.Windows.Forms.Panel()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Panel43 = New System.Windows.Forms.Panel()
        Me.chartsGridPanel = New System.Windows.Forms.Panel()
        Me.Panel48 = New System.Windows.Forms.Panel()
        Me.Panel40 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel43 = New System.Windows.Forms.TableLayoutPanel()
        Me.minorGridlinesDashstyleCB = New System.Windows.Forms.ComboBox()
        Me.minorGridlinesWidthNB = New System.Windows.Forms.NumericUpDown()
        Me.minorGridlinesDashstyleChk = New System.Windows.Forms.CheckBox()
        Me.minorGridlinesWidthChk = New System.Windows.Forms.CheckBox()
        Me.minorGridlinesColorChk = New System.Windows.Forms.CheckBox()
        Me.chartsMinorGridlinesColorCB = New System.Windows.Forms.ComboBox()
        Me.minorGridlinesTransparencyChk = New System.Windows.Forms.CheckBox()
        Me.minorGridlinesTransparencyNB = New System.Windows.Forms.NumericUpDown()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.ApplyChangesChartsMinorGrid = New System.Windows.Forms.CheckBox()
        Me.MinorGrid = New System.Windows.Forms.Button()
        Me.Panel47 = New System.Windows.Forms.Panel()
        Me.Panel38 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel42 = New System.Windows.Forms.TableLayoutPanel()
        Me.majorGridlinesDashstyleCB = New System.Windows.Forms.ComboBox()
        Me.majorGridlinesWidthNB = New System.Windows.Forms.NumericUpDown()
        Me.majorGridlinesDashstyleChk = New System.Windows.Forms.CheckBox()
        Me.majorGridlinesWidthChk = New System.Windows.Forms.CheckBox()
        Me.majorGridlinesColorChk = New System.Windows.Forms.CheckBox()
        Me.chartsMajorGridlinesColorCB = New System.Windows.Forms.ComboBox()
        Me.majorGridlinesTransparencyChk = New System.Windows.Forms.CheckBox()
        Me.majorGridlinesTransparencyNB = New System.Windows.Forms.NumericUpDown()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.ApplyChangesChartsMajorGrid = New System.Windows.Forms.CheckBox()
        Me.MajorGridChart = New System.Windows.Forms.Button()
        Me.Panel_ChartPropertiesExclGridlines = New System.Windows.Forms.Panel()
        Me.chartsTickParentPanel = New System.Windows.Forms.Panel()
        Me.Panel46 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel40 = New System.Windows.Forms.TableLayoutPanel()
        Me.chartsLabelPosCB = New System.Windows.Forms.ComboBox()
        Me.chartsTickMarkMajorCB = New System.Windows.Forms.ComboBox()
        Me.chartsMajorTickMarkChk = New System.Windows.Forms.CheckBox()
        Me.chartsMinorTickMarkChk = New System.Windows.Forms.CheckBox()
        Me.chartsTickMarkMinorCB = New System.Windows.Forms.ComboBox()
        Me.chartsLabelChk = New System.Windows.Forms.CheckBox()
        Me.chartsNumberFormatChk = New System.Windows.Forms.CheckBox()
        Me.chartsNumberFormatTB = New System.Windows.Forms.TextBox()
        Me.TickmarkChart = New System.Windows.Forms.Button()
        Me.chartsOtherParentPanel = New System.Windows.Forms.Panel()
        Me.chartsOtherPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel39 = New System.Windows.Forms.TableLayoutPanel()
        Me.showHiddenDataChart = New System.Windows.Forms.CheckBox()
        Me.hiddenDataChk = New System.Windows.Forms.CheckBox()
        Me.chartsLockAspectRatioChk = New System.Windows.Forms.CheckBox()
        Me.chartsPlacementChk = New System.Windows.Forms.CheckBox()
        Me.chartsLockAspect = New System.Windows.Forms.CheckBox()
        Me.chartsPlacementStyles = New System.Windows.Forms.ComboBox()
        Me.OtherChart = New System.Windows.Forms.Button()
        Me.chartsOutlineParentPanel = New System.Windows.Forms.Panel()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.chartsOutlinePanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel33 = New System.Windows.Forms.TableLayoutPanel()
        Me.chartsOutlineDashStyleCB = New System.Windows.Forms.ComboBox()
        Me.chartsOutlineWidthNB = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.chartsOutlineColorCB = New System.Windows.Forms.ComboBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.chartsOutlineTransparencyNB = New System.Windows.Forms.NumericUpDown()
        Me.ChangeIfExistsOutlineChartRB = New System.Windows.Forms.RadioButton()
        Me.AddOutlineChartRB = New System.Windows.Forms.RadioButton()
        Me.RemoveOutlineRB = New System.Windows.Forms.RadioButton()
        Me.ApplyChangesChartsOutline = New System.Windows.Forms.CheckBox()
        Me.OutlineChart = New System.Windows.Forms.Button()
        Me.chartsFillParentPanel = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.chartsFillPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel31 = New System.Windows.Forms.TableLayoutPanel()
        Me.chartsFillTransparency = New System.Windows.Forms.NumericUpDown()
        Me.chartsFillColorChk = New System.Windows.Forms.CheckBox()
        Me.chartsFillColor = New System.Windows.Forms.ComboBox()
        Me.chartsFillColorTransparency = New System.Windows.Forms.CheckBox()
        Me.ChangeIfExistsFillChartRB = New System.Windows.Forms.RadioButton()
        Me.AddFillChartRB = New System.Windows.Forms.RadioButton()
        Me.RemoveFillRB = New System.Windows.Forms.RadioButton()
        Me.ApplyChangesChartsFill = New System.Windows.Forms.CheckBox()
        Me.FillChart = New System.Windows.Forms.Button()
        Me.chartsFontsParentPanel = New System.Windows.Forms.Panel()
        Me.chartsFontPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel44 = New System.Windows.Forms.TableLayoutPanel()
        Me.chartsBoldChk = New System.Windows.Forms.CheckBox()
        Me.chartsFontIta = New System.Windows.Forms.CheckBox()
        Me.chartsFontBold = New System.Windows.Forms.CheckBox()
        Me.chartsColorChk = New System.Windows.Forms.CheckBox()
        Me.chartsNameChk = New System.Windows.Forms.CheckBox()
        Me.chartsFontNameCB = New System.Windows.Forms.ComboBox()
        Me.chartsItalicChk = New System.Windows.Forms.CheckBox()
        Me.chartsUnderlineChk = New System.Windows.Forms.CheckBox()
        Me.chartsSizeChk = New System.Windows.Forms.CheckBox()
        Me.chartsUnderlineCB = New System.Windows.Forms.ComboBox()
        Me.chartsFontSizeCB = New System.Windows.Forms.ComboBox()
        Me.chartsFontColor = New System.Windows.Forms.ComboBox()
        Me.FontChart = New System.Windows.Forms.Button()
        Me.chartsPosandSizeParentPanel = New System.Windows.Forms.Panel()
        Me.chartsPositionandSizePanel = New System.Windows.Forms.Panel()
        Me.chartsSizeTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.chartsHeightNB = New System.Windows.Forms.NumericUpDown()
        Me.chartsHeightChk = New System.Windows.Forms.CheckBox()
        Me.chartsWidthChk = New System.Windows.Forms.CheckBox()
        Me.chartsWidthNB = New System.Windows.Forms.NumericUpDown()
        Me.chartsPosTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.chartsPositionTopChk = New System.Windows.Forms.CheckBox()
        Me.chartsPositionLeftChk = New System.Windows.Forms.CheckBox()
        Me.chartsPosTopNB = New System.Windows.Forms.NumericUpDown()
        Me.chartsPosLeftNB = New System.Windows.Forms.NumericUpDown()
        Me.PosAndSizeChart = New System.Windows.Forms.Button()
        Me.chartsTextPanel = New System.Windows.Forms.Panel()
        Me.titleTextTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.chartsTextCHK = New System.Windows.Forms.CheckBox()
        Me.chartsTextTB = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel50 = New System.Windows.Forms.Panel()
        Me.chartsAddElementPanel = New System.Windows.Forms.Panel()
        Me.elementChangeChk = New System.Windows.Forms.RadioButton()
        Me.elementAddChk = New System.Windows.Forms.RadioButton()
        Me.RemoveElement = New System.Windows.Forms.RadioButton()
        Me.ApplyChangesChartsElement = New System.Windows.Forms.CheckBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.chartAreaStrip = New System.Windows.Forms.ToolStripButton()
        Me.chartPlotStrip = New System.Windows.Forms.ToolStripButton()
        Me.chartTitleStrip = New System.Windows.Forms.ToolStripButton()
        Me.legendButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.verticalPrimaryTitleButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.horizontalPrimaryTitleButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.verticalSecondaryTitleButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.horzintalSecondaryTitleButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.verticalPrimary = New System.Windows.Forms.ToolStripMenuItem()
        Me.horizontalPrimaryButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.verticalSecondaryButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.horizontalSecondaryButton = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.gridlinesPrimaryVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.gridlinesPrimaryHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.gridlinesSecondaryVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.gridlinesSecondaryHorizontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel57 = New System.Windows.Forms.Panel()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Panel63 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel47 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel65 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel48 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel49 = New System.Windows.Forms.TableLayoutPanel()
        Me.changeChartFormatTypeCB = New System.Windows.Forms.ComboBox()
        Me.populateFromChartButton = New System.Windows.Forms.Button()
        Me.miniToolStrip = New System.Windows.Forms.ToolStrip()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SymbolsSaveButton = New System.Windows.Forms.Button()
        Me.SymbolsCB = New System.Windows.Forms.ComboBox()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel27 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ifErrorCB = New System.Windows.Forms.ComboBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.saveAsCB = New System.Windows.Forms.ComboBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.relativePanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.changeColNB = New System.Windows.Forms.NumericUpDown()
        Me.changeIndNB = New System.Windows.Forms.NumericUpDown()
        Me.changeRowNB = New System.Windows.Forms.NumericUpDown()
        Me.changeRowChk = New System.Windows.Forms.CheckBox()
        Me.changeColChk = New System.Windows.Forms.CheckBox()
        Me.changeIndChk = New System.Windows.Forms.CheckBox()
        Me.outlineGroupPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.OutGroupsRowNB = New System.Windows.Forms.NumericUpDown()
        Me.OutlineGroupsRow_Chk = New System.Windows.Forms.CheckBox()
        Me.OutlineGroupsCol_Chk = New System.Windows.Forms.CheckBox()
        Me.OutGroupsColNB = New System.Windows.Forms.NumericUpDown()
        Me.sizePanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.ColWidthNB = New System.Windows.Forms.NumericUpDown()
        Me.RowHeightNB = New System.Windows.Forms.NumericUpDown()
        Me.rowHeightChk = New System.Windows.Forms.CheckBox()
        Me.colWidthChk = New System.Windows.Forms.CheckBox()
        Me.fillPanel = New System.Windows.Forms.Panel()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.FillColorChk = New System.Windows.Forms.CheckBox()
        Me.FillColorCB = New System.Windows.Forms.ComboBox()
        Me.FillPatternColorChk = New System.Windows.Forms.CheckBox()
        Me.FillPatternStyleChk = New System.Windows.Forms.CheckBox()
        Me.FillPatternColorCB = New System.Windows.Forms.ComboBox()
        Me.FillPatternStyleCB = New System.Windows.Forms.ComboBox()
        Me.FillChangeChk = New System.Windows.Forms.RadioButton()
        Me.FillHasItemChk = New System.Windows.Forms.RadioButton()
        Me.FillRemoveChk = New System.Windows.Forms.RadioButton()
        Me.FillChk = New System.Windows.Forms.CheckBox()
        Me.outlinePanel = New System.Windows.Forms.Panel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.OutlineRightColorChk = New System.Windows.Forms.CheckBox()
        Me.OutlineRightStyleChk = New System.Windows.Forms.CheckBox()
        Me.OutlineRightColorCB = New System.Windows.Forms.ComboBox()
        Me.OutlineRightStyleCB = New System.Windows.Forms.ComboBox()
        Me.OutlineRightChangeChk = New System.Windows.Forms.RadioButton()
        Me.OutlineRightHasItemChk = New System.Windows.Forms.RadioButton()
        Me.OutlineRightRemoveChk = New System.Windows.Forms.RadioButton()
        Me.OutlineRightChk = New System.Windows.Forms.CheckBox()
        Me.Outline_Right_Button = New System.Windows.Forms.Button()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.OutlineLeftColorChk = New System.Windows.Forms.CheckBox()
        Me.OutlineLeftStyleChk = New System.Windows.Forms.CheckBox()
        Me.OutlineLeftColorCB = New System.Windows.Forms.ComboBox()
        Me.OutlineLeftStyleCB = New System.Windows.Forms.ComboBox()
        Me.OutlineLeftChangeChk = New System.Windows.Forms.RadioButton()
        Me.OutlineLeftHasItemChk = New System.Windows.Forms.RadioButton()
        Me.OutlineLeftRemoveChk = New System.Windows.Forms.RadioButton()
        Me.OutlineLeftChk = New System.Windows.Forms.CheckBox()
        Me.Outline_Left_Button = New System.Windows.Forms.Button()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel22 = New System.Windows.Forms.TableLayoutPanel()
        Me.OutlineBottomColorChk = New System.Windows.Forms.CheckBox()
        Me.OutlineBottomStyleChk = New System.Windows.Forms.CheckBox()
        Me.OutlineBottomColorCB = New System.Windows.Forms.ComboBox()
        Me.OutlineBottomStyleCB = New System.Windows.Forms.ComboBox()
        Me.OutlineBottomChangeChk = New System.Windows.Forms.RadioButton()
        Me.OutlineBottomHasItemChk = New System.Windows.Forms.RadioButton()
        Me.OutlineBottomRemoveChk = New System.Windows.Forms.RadioButton()
        Me.OutlineBottomChk = New System.Windows.Forms.CheckBox()
        Me.Outline_Bottom_Button = New System.Windows.Forms.Button()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.OutlineTopColorChk = New System.Windows.Forms.CheckBox()
        Me.OutlineTopStyleChk = New System.Windows.Forms.CheckBox()
        Me.OutlineTopColorCB = New System.Windows.Forms.ComboBox()
        Me.OutlineTopStyleCB = New System.Windows.Forms.ComboBox()
        Me.OutlineTopChangeChk = New System.Windows.Forms.RadioButton()
        Me.OutlineTopHasItemChk = New System.Windows.Forms.RadioButton()
        Me.OutlineTopRemoveChk = New System.Windows.Forms.RadioButton()
        Me.OutlineTopChk = New System.Windows.Forms.CheckBox()
        Me.Outline_Top_Button = New System.Windows.Forms.Button()
        Me.fontPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.FontBoldYes = New System.Windows.Forms.CheckBox()
        Me.fontBoldChk = New System.Windows.Forms.CheckBox()
        Me.FontItalicYes = New System.Windows.Forms.CheckBox()
        Me.FontEffectsCB = New System.Windows.Forms.ComboBox()
        Me.FontColorChk = New System.Windows.Forms.CheckBox()
        Me.FontNameChk = New System.Windows.Forms.CheckBox()
        Me.fontNameCB = New System.Windows.Forms.ComboBox()
        Me.FontItalicChk = New System.Windows.Forms.CheckBox()
        Me.FontUnderlineChk = New System.Windows.Forms.CheckBox()
        Me.FontSizeChk = New System.Windows.Forms.CheckBox()
        Me.Font_Underline_Combobox = New System.Windows.Forms.ComboBox()
        Me.fontSizeCB = New System.Windows.Forms.ComboBox()
        Me.FontColorCB = New System.Windows.Forms.ComboBox()
        Me.FontEffectsChk = New System.Windows.Forms.CheckBox()
        Me.alignmentPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.AlignOrientVerticalYes = New System.Windows.Forms.CheckBox()
        Me.AlignOrientVChk = New System.Windows.Forms.CheckBox()
        Me.Align_Orient_NumericBox = New System.Windows.Forms.NumericUpDown()
        Me.Align_ShrinkToFit_Checkbox = New System.Windows.Forms.CheckBox()
        Me.Align_Ind_Numeric = New System.Windows.Forms.NumericUpDown()
        Me.AlignWTChk = New System.Windows.Forms.CheckBox()
        Me.AlignHChk = New System.Windows.Forms.CheckBox()
        Me.AlignHCB = New System.Windows.Forms.ComboBox()
        Me.AlignVChk = New System.Windows.Forms.CheckBox()
        Me.AlignIndChk = New System.Windows.Forms.CheckBox()
        Me.AlignVCB = New System.Windows.Forms.ComboBox()
        Me.AlignShrinkToFitChk = New System.Windows.Forms.CheckBox()
        Me.AlignOrientationChk = New System.Windows.Forms.CheckBox()
        Me.AlignWTYes = New System.Windows.Forms.CheckBox()
        Me.numberFormatPanel = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumberFormatChk = New System.Windows.Forms.CheckBox()
        Me.customNumberFormatCB = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel()
        Me.customFormatTypeCB = New System.Windows.Forms.ComboBox()
        Me.FromCell_Button = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.setActiveProfileButton = New System.Windows.Forms.Button()
        Me.exportProfileButton = New System.Windows.Forms.Button()
        Me.importProfileButton = New System.Windows.Forms.Button()
        Me.copyProfileButton = New System.Windows.Forms.Button()
        Me.deleteProfilButton = New System.Windows.Forms.Button()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Profile = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel()
        Me.ActiveProfileCB = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel35 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel36 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel38 = New System.Windows.Forms.TableLayoutPanel()
        Me.SaveNSFormats = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Panel36 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel45 = New System.Windows.Forms.TableLayoutPanel()
        Me.GridlinesNSYes = New System.Windows.Forms.CheckBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel32 = New System.Windows.Forms.TableLayoutPanel()
        Me.RowHeightChkNS = New System.Windows.Forms.CheckBox()
        Me.RowHeightNSNB = New System.Windows.Forms.NumericUpDown()
        Me.ColWidthNSNB = New System.Windows.Forms.NumericUpDown()
        Me.ColWidthChkNS = New System.Windows.Forms.CheckBox()
        Me.Panel52 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel54 = New System.Windows.Forms.TableLayoutPanel()
        Me.FontItalicYesNS = New System.Windows.Forms.CheckBox()
        Me.FontItalicChkNS = New System.Windows.Forms.CheckBox()
        Me.FontBoldYesNS = New System.Windows.Forms.CheckBox()
        Me.FontBoldChkNS = New System.Windows.Forms.CheckBox()
        Me.FontColorChkNS = New System.Windows.Forms.CheckBox()
        Me.FontNameChkNS = New System.Windows.Forms.CheckBox()
        Me.FontNameNSCB = New System.Windows.Forms.ComboBox()
        Me.FontSizeChkNS = New System.Windows.Forms.CheckBox()
        Me.FontSizeNSCB = New System.Windows.Forms.ComboBox()
        Me.FontColorNSCB = New System.Windows.Forms.ComboBox()
        Me.Panel53 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel55 = New System.Windows.Forms.TableLayoutPanel()
        Me.HAChkNS = New System.Windows.Forms.CheckBox()
        Me.HANSCB = New System.Windows.Forms.ComboBox()
        Me.VAChkNS = New System.Windows.Forms.CheckBox()
        Me.VANSCB = New System.Windows.Forms.ComboBox()
        Me.Panel54 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel56 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumberFormatChkNS = New System.Windows.Forms.CheckBox()
        Me.NumberFormatNSTB = New System.Windows.Forms.TextBox()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel34 = New System.Windows.Forms.TableLayoutPanel()
        Me.NewSheetCB = New System.Windows.Forms.ComboBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ClosePanel = New System.Windows.Forms.Panel()
        Me.CloseTLP = New System.Windows.Forms.TableLayoutPanel()
        Me.ShowShortcutsButton = New System.Windows.Forms.Button()
        Me.cancel_Button = New System.Windows.Forms.Button()
        Me.GoToWSButton = New System.Windows.Forms.Button()
        Me.ExplainButton = New System.Windows.Forms.Button()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.TabPage5.SuspendLayout()
        Me.Panel33.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.Panel41.SuspendLayout()
        Me.TableLayoutPanel30.SuspendLayout()
        Me.Panel42.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Panel43.SuspendLayout()
        Me.chartsGridPanel.SuspendLayout()
        Me.Panel48.SuspendLayout()
        Me.Panel40.SuspendLayout()
        Me.TableLayoutPanel43.SuspendLayout()
        CType(Me.minorGridlinesWidthNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.minorGridlinesTransparencyNB,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel47.SuspendLayout()
        Me.Panel38.SuspendLayout()
        Me.TableLayoutPanel42.SuspendLayout()
        CType(Me.majorGridlinesWidthNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.majorGridlinesTransparencyNB,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel_ChartPropertiesExclGridlines.SuspendLayout()
        Me.chartsTickParentPanel.SuspendLayout()
        Me.Panel46.SuspendLayout()
        Me.TableLayoutPanel40.SuspendLayout()
        Me.chartsOtherParentPanel.SuspendLayout()
        Me.chartsOtherPanel.SuspendLayout()
        Me.TableLayoutPanel39.SuspendLayout()
        Me.chartsOutlineParentPanel.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.chartsOutlinePanel.SuspendLayout()
        Me.TableLayoutPanel33.SuspendLayout()
        CType(Me.chartsOutlineWidthNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.chartsOutlineTransparencyNB,System.ComponentModel.ISupportInitialize).BeginInit
        Me.chartsFillParentPanel.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.chartsFillPanel.SuspendLayout()
        Me.TableLayoutPanel31.SuspendLayout()
        CType(Me.chartsFillTransparency,System.ComponentModel.ISupportInitialize).BeginInit
        Me.chartsFontsParentPanel.SuspendLayout()
        Me.chartsFontPanel.SuspendLayout()
        Me.TableLayoutPanel44.SuspendLayout()
        Me.chartsPosandSizeParentPanel.SuspendLayout()
        Me.chartsPositionandSizePanel.SuspendLayout()
        Me.chartsSizeTLP.SuspendLayout()
        CType(Me.chartsHeightNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.chartsWidthNB,System.ComponentModel.ISupportInitialize).BeginInit
        Me.chartsPosTLP.SuspendLayout()
        CType(Me.chartsPosTopNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.chartsPosLeftNB,System.ComponentModel.ISupportInitialize).BeginInit
        Me.chartsTextPanel.SuspendLayout()
        Me.titleTextTLP.SuspendLayout()
        Me.Panel50.SuspendLayout()
        Me.chartsAddElementPanel.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel57.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.Panel63.SuspendLayout()
        Me.Panel65.SuspendLayout()
        Me.TableLayoutPanel49.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel27.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.relativePanel.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        CType(Me.changeColNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.changeIndNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.changeRowNB,System.ComponentModel.ISupportInitialize).BeginInit
        Me.outlineGroupPanel.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        CType(Me.OutGroupsRowNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.OutGroupsColNB,System.ComponentModel.ISupportInitialize).BeginInit
        Me.sizePanel.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.ColWidthNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RowHeightNB,System.ComponentModel.ISupportInitialize).BeginInit
        Me.fillPanel.SuspendLayout()
        Me.Panel32.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.outlinePanel.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.fontPanel.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.alignmentPanel.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Align_Orient_NumericBox,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Align_Ind_Numeric,System.ComponentModel.ISupportInitialize).BeginInit
        Me.numberFormatPanel.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel28.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.Panel34.SuspendLayout()
        Me.Panel35.SuspendLayout()
        Me.TableLayoutPanel38.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.Panel36.SuspendLayout()
        Me.TableLayoutPanel45.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.TableLayoutPanel32.SuspendLayout()
        CType(Me.RowHeightNSNB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ColWidthNSNB,System.ComponentModel.ISupportInitialize).BeginInit
        Me.Panel52.SuspendLayout()
        Me.TableLayoutPanel54.SuspendLayout()
        Me.Panel53.SuspendLayout()
        Me.TableLayoutPanel55.SuspendLayout()
        Me.Panel54.SuspendLayout()
        Me.TableLayoutPanel56.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.TableLayoutPanel34.SuspendLayout()
        Me.ClosePanel.SuspendLayout()
        Me.CloseTLP.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage5.Controls.Add(Me.Panel33)
        Me.TabPage5.Controls.Add(Me.Panel42)
        Me.TabPage5.Controls.Add(Me.Panel57)
        Me.TabPage5.Location = New System.Drawing.Point(4, 48)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(849, 840)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Chart Formats"
        '
        'Panel33
        '
        Me.Panel33.AutoSize = true
        Me.Panel33.Controls.Add(Me.GroupBox8)
        Me.Panel33.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel33.Location = New System.Drawing.Point(0, 705)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel33.Size = New System.Drawing.Size(849, 123)
        Me.Panel33.TabIndex = 2
        '
        'GroupBox8
        '
        Me.GroupBox8.AutoSize = true
        Me.GroupBox8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox8.Controls.Add(Me.Panel41)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox8.Font = New System.Drawing.Font("Segoe UI", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox8.Size = New System.Drawing.Size(829, 93)
        Me.GroupBox8.TabIndex = 32
        Me.GroupBox8.TabStop = false
        Me.GroupBox8.Text = "Save Properties As"
        '
        'Panel41
        '
        Me.Panel41.AutoSize = true
        Me.Panel41.Controls.Add(Me.TableLayoutPanel30)
        Me.Panel41.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel41.Font = New System.Drawing.Font("Segoe UI", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Panel41.Location = New System.Drawing.Point(15, 37)
        Me.Panel41.Name = "Panel41"
        Me.Panel41.Size = New System.Drawing.Size(799, 41)
        Me.Panel41.TabIndex = 0
        '
        'TableLayoutPanel30
        '
        Me.TableLayoutPanel30.AutoSize = true
        Me.TableLayoutPanel30.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel30.ColumnCount = 3
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25!))
        Me.TableLayoutPanel30.Controls.Add(Me.Button2, 1, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.RenameCustomChartFormat, 2, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.saveChartsCB, 0, 0)
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel30.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel30.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.RowCount = 1
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel30.Size = New System.Drawing.Size(799, 41)
        Me.TableLayoutPanel30.TabIndex = 28
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Location = New System.Drawing.Point(405, 6)
        Me.Button2.Margin = New System.Windows.Forms.Padding(6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(187, 29)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Save"
        Me.Button2.UseVisualStyleBackColor = true
        '
        'RenameCustomChartFormat
        '
        Me.RenameCustomChartFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RenameCustomChartFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RenameCustomChartFormat.Font = New System.Drawing.Font("Segoe UI", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RenameCustomChartFormat.Location = New System.Drawing.Point(604, 6)
        Me.RenameCustomChartFormat.Margin = New System.Windows.Forms.Padding(6)
        Me.RenameCustomChartFormat.Name = "RenameCustomChartFormat"
        Me.RenameCustomChartFormat.Size = New System.Drawing.Size(189, 29)
        Me.RenameCustomChartFormat.TabIndex = 3
        Me.RenameCustomChartFormat.Text = "Rename"
        Me.RenameCustomChartFormat.UseVisualStyleBackColor = true
        '
        'saveChartsCB
        '
        Me.saveChartsCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.saveChartsCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.saveChartsCB.FormattingEnabled = true
        Me.saveChartsCB.Location = New System.Drawing.Point(6, 6)
        Me.saveChartsCB.Margin = New System.Windows.Forms.Padding(6)
        Me.saveChartsCB.Name = "saveChartsCB"
        Me.saveChartsCB.Size = New System.Drawing.Size(387, 29)
        Me.saveChartsCB.TabIndex = 0
        '
        'Panel42
        '
        Me.Panel42.AutoSize = true
        Me.Panel42.Controls.Add(Me.GroupBox9)
        Me.Panel42.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel42.Location = New System.Drawing.Point(0, 123)
        Me.Panel42.MaximumSize = New System.Drawing.Size(0, 1000)
        Me.Panel42.MinimumSize = New System.Drawing.Size(0, 365)
        Me.Panel42.Name = "Panel42"
        Me.Panel42.Padding = New System.Windows.Forms.Padding(10, 10, 10, 20)
        Me.Panel42.Size = New System.Drawing.Size(849, 582)
        Me.Panel42.TabIndex = 1
        '
        'GroupBox9
        '
        Me.GroupBox9.AutoSize = true
        Me.GroupBox9.Controls.Add(Me.Panel43)
        Me.GroupBox9.Controls.Add(Me.ToolStrip2)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox9.Font = New System.Drawing.Font("Segoe UI", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox9.MaximumSize = New System.Drawing.Size(0, 800)
        Me.GroupBox9.MinimumSize = New System.Drawing.Size(0, 350)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(15)
        Me.GroupBox9.Size = New System.Drawing.Size(829, 552)
        Me.GroupBox9.TabIndex = 31
        Me.GroupBox9.TabStop = false
        Me.GroupBox9.Text = "Chart Format Properties"
        '
        'Panel43
        '
        Me.Panel43.AutoScroll = true
        Me.Panel43.Controls.Add(Me.chartsGridPanel)
        Me.Panel43.Controls.Add(Me.Panel_ChartPropertiesExclGridlines)
        Me.Panel43.Controls.Add(Me.Panel50)
        Me.Panel43.Controls.Add(Me.ApplyChangesChartsElement)
        Me.Panel43.Controls.Add(Me.Label60)
        Me.Panel43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel43.Font = New System.Drawing.Font("Segoe UI", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Panel43.Location = New System.Drawing.Point(162, 37)
        Me.Panel43.Margin = New System.Windows.Forms.Padding(3, 3, 10, 3)
        Me.Panel43.MaximumSize = New System.Drawing.Size(0, 500)
        Me.Panel43.Name = "Panel43"
        Me.Panel43.Size = New System.Drawing.Size(652, 500)
        Me.Panel43.TabIndex = 1
        '
        'chartsGridPanel
        '
        Me.chartsGridPanel.AutoSize = true
        Me.chartsGridPanel.Controls.Add(Me.Panel48)
        Me.chartsGridPanel.Controls.Add(Me.MinorGrid)
        Me.chartsGridPanel.Controls.Add(Me.Panel47)
        Me.chartsGridPanel.Controls.Add(Me.MajorGridChart)
        Me.chartsGridPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.chartsGridPanel.Location = New System.Drawing.Point(0, 1535)
        Me.chartsGridPanel.Name = "chartsGridPanel"
        Me.chartsGridPanel.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.chartsGridPanel.Size = New System.Drawing.Size(626, 584)
        Me.chartsGridPanel.TabIndex = 3
        Me.chartsGridPanel.Visible = false
        '
        'Panel48
        '
        Me.Panel48.AutoSize = true
        Me.Panel48.Controls.Add(Me.Panel40)
        Me.Panel48.Controls.Add(Me.ApplyChangesChartsMinorGrid)
        Me.Panel48.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel48.Location = New System.Drawing.Point(10, 324)
        Me.Panel48.Name = "Panel48"
        Me.Panel48.Padding = New System.Windows.Forms.Padding(30, 9, 10, 9)
        Me.Panel48.Size = New System.Drawing.Size(616, 260)
        Me.Panel48.TabIndex = 3
        Me.Panel48.Visible = false
        '
        'Panel40
        '
        Me.Panel40.AutoSize = true
        Me.Panel40.Controls.Add(Me.TableLayoutPanel43)
        Me.Panel40.Controls.Add(Me.RadioButton20)
        Me.Panel40.Controls.Add(Me.RadioButton18)
        Me.Panel40.Controls.Add(Me.RadioButton19)
        Me.Panel40.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel40.Location = New System.Drawing.Point(30, 36)
        Me.Panel40.Name = "Panel40"
        Me.Panel40.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.Panel40.Size = New System.Drawing.Size(576, 215)
        Me.Panel40.TabIndex = 1
        Me.Panel40.Visible = false
        '
        'TableLayoutPanel43
        '
        Me.TableLayoutPanel43.AutoSize = true
        Me.TableLayoutPanel43.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel43.ColumnCount = 2
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel43.Controls.Add(Me.minorGridlinesDashstyleCB, 1, 3)
        Me.TableLayoutPanel43.Controls.Add(Me.minorGridlinesWidthNB, 1, 2)
        Me.TableLayoutPanel43.Controls.Add(Me.minorGridlinesDashstyleChk, 0, 3)
        Me.TableLayoutPanel43.Controls.Add(Me.minorGridlinesWidthChk, 0, 2)
        Me.TableLayoutPanel43.Controls.Add(Me.minorGridlinesColorChk, 0, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.chartsMinorGridlinesColorCB, 1, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.minorGridlinesTransparencyChk, 0, 1)
        Me.TableLayoutPanel43.Controls.Add(Me.minorGridlinesTransparencyNB, 1, 1)
        Me.TableLayoutPanel43.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel43.Location = New System.Drawing.Point(35, 75)
        Me.TableLayoutPanel43.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel43.Name = "TableLayoutPanel43"
        Me.TableLayoutPanel43.Padding = New System.Windows.Forms.Padding(25, 0, 0, 0)
        Me.TableLayoutPanel43.RowCount = 4
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35!))
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35!))
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35!))
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35!))
        Me.TableLayoutPanel43.Size = New System.Drawing.Size(541, 140)
        Me.TableLayoutPanel43.TabIndex = 3
        Me.TableLayoutPanel43.Visible = false
        '
        'minorGridlinesDashstyleCB
        '
        Me.minorGridlinesDashstyleCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.minorGridlinesDashstyleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.minorGridlinesDashstyleCB.FormattingEnabled = true
        Me.minorGridlinesDashstyleCB.Location = New System.Drawing.Point(286, 108)
        Me.minorGridlinesDashstyleCB.Name = "minorGridlinesDashstyleCB"
        Me.minorGridlinesDashstyleCB.Size = New System.Drawing.Size(252, 29)
        Me.minorGridlinesDashstyleCB.TabIndex = 7
        '
        'minorGridlinesWidthNB
        '
        Me.minorGridlinesWidthNB.DecimalPlaces = 2
        Me.minorGridlinesWidthNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.minorGridlinesWidthNB.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.minorGridlinesWidthNB.Location = New System.Drawing.Point(285, 72)
        Me.minorGridlinesWidthNB.Margin = New System.Windows.Forms.Padding(2)
        Me.minorGridlinesWidthNB.Name = "minorGridlinesWidthNB"
        Me.minorGridlinesWidthNB.Size = New System.Drawing.Size(254, 29)
        Me.minorGridlinesWidthNB.TabIndex = 5
        '
        'minorGridlinesDashstyleChk
        '
        Me.minorGridlinesDashstyleChk.AutoSize = true
        Me.minorGridlinesDashstyleChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.minorGridlinesDashstyleChk.Location = New System.Drawing.Point(25, 105)
        Me.minorGridlinesDashstyleChk.Margin = New System.Windows.Forms.Padding(0)
        Me.minorGridlinesDashstyleChk.Name = "minorGridlinesDashstyleChk"
        Me.minorGridlinesDashstyleChk.Size = New System.Drawing.Size(258, 35)
        Me.minorGridlinesDashstyleChk.TabIndex = 6
        Me.minorGridlinesDashstyleChk.Text = "Dash type"
        Me.minorGridlinesDashstyleChk.UseVisualStyleBackColor = true
        '
        'minorGridlinesWidthChk
        '
        Me.minorGridlinesWidthChk.AutoSize = true
        Me.minorGridlinesWidthChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.minorGridlinesWidthChk.Location = New System.Drawing.Point(25, 70)
        Me.minorGridlinesWidthChk.Margin = New System.Windows.Forms.Padding(0)
        Me.minorGridlinesWidthChk.Name = "minorGridlinesWidthChk"
        Me.minorGridlinesWidthChk.Size = New System.Drawing.Size(258, 35)
        Me.minorGridlinesWidthChk.TabIndex = 4
        Me.minorGridlinesWidthChk.Text = "Width"
        Me.minorGridlinesWidthChk.UseVisualStyleBackColor = true
        '
        'minorGridlinesColorChk
        '
        Me.minorGridlinesColorChk.AutoSize = true
        Me.minorGridlinesColorChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.minorGridlinesColorChk.Location = New System.Drawing.Point(25, 0)
        Me.minorGridlinesColorChk.Margin = New System.Windows.Forms.Padding(0)
        Me.minorGridlinesColorChk.Name = "minorGridlinesColorChk"
        Me.minorGridlinesColorChk.Size = New System.Drawing.Size(258, 35)
        Me.minorGridlinesColorChk.TabIndex = 0
        Me.minorGridlinesColorChk.Text = "Color"
        Me.minorGridlinesColorChk.UseVisualStyleBackColor = true
        '
        'chartsMinorGridlinesColorCB
        '
        Me.chartsMinorGridlinesColorCB.Cursor = System.Windows.Forms.Cursors.Default
        Me.chartsMinorGridlinesColorCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chartsMinorGridlinesColorCB.FormattingEnabled = true
        Me.chartsMinorGridlinesColorCB.Location = New System.Drawing.Point(286, 3)
        Me.chartsMinorGridlinesColorCB.Name = "chartsMinorGridlinesColorCB"
        Me.chartsMinorGridlinesColorCB.Size = New System.Drawing.Size(252, 29)
        Me.chartsMinorGridlinesColorCB.TabIndex = 1
        '
        'minorGridlinesTransparencyChk
        '
        Me.minorGridlinesTransparencyChk.AutoSize = true
        Me.minorGridlinesTransparencyChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.minorGridlinesTransparencyChk.Location = New System.Drawing.Point(25, 35)
        Me.minorGridlinesTransparencyChk.Margin = New System.Windows.Forms.Padding(0)
        Me.minorGridlinesTransparencyChk.Name = "minorGridlinesTransparencyChk"
        Me.minorGridlinesTransparencyChk.Size = New System.Drawing.Size(258, 35)
        Me.minorGridlinesTransparencyChk.TabIndex = 2
        Me.minorGridlinesTransparencyChk.Text = "Transparency"
        Me.minorGridlinesTransparencyChk.UseVisualStyleBackColor = true
        '
        'minorGridlinesTransparencyNB
        '
        Me.minorGridlinesTransparencyNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.minorGridlinesTransparencyNB.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.minorGridlinesTransparencyNB.Location = New System.Drawing.Point(286, 38)
        Me.minorGridlinesTransparencyNB.Name = "minorGridlinesTransparencyNB"
        Me.minorGridlinesTransparencyNB.Size = New System.Drawing.Size(252, 29)
        Me.minorGridlinesTransparencyNB.TabIndex = 3
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoSize = true
        Me.RadioButton20.Checked = true
        Me.RadioButton20.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton20.Location = New System.Drawing.Point(35, 50)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(541, 25)
        Me.RadioButton20.TabIndex = 2
        Me.RadioButton20.TabStop = true
        Me.RadioButton20.Text = "Change element only if it exists"
        Me.RadioButton20.UseVisualStyleBackColor = true
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = true
        Me.RadioButton18.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton18.Location = New System.Drawing.Point(35, 25)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(541, 25)
        Me.RadioButton18.TabIndex = 1
        Me.RadioButton18.TabStop = true
        Me.RadioButton18.Text = "Add element"
        Me.RadioButton18.UseVisualStyleBackColor = true
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = true
        Me.RadioButton19.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadioButton19.Location = New System.Drawing.Point(35, 0)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(541, 25)
        Me.RadioButton19.TabIndex = 0
        Me.RadioButton19.TabStop = true
        Me.RadioButton19.Text = "Remove element"
        Me.RadioButton19.UseVisualStyleBackColor = true
        '
        'ApplyChangesChartsMinorGrid
        '
        Me.ApplyChangesChartsMinorGrid.AutoSize = true
        Me.ApplyChangesChartsMinorGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.ApplyChangesChartsMinorGrid.Location = New System.Drawing.Point(30, 9)
        Me.ApplyChangesChartsMinorGrid.Name = "ApplyChangesChartsMinorGrid"
        Me.ApplyChangesChartsMinorGrid.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.ApplyChangesChartsMinorGrid.Size = New System.Drawing.Size(576, 27)
        Me.ApplyChangesChartsMinorGrid.TabIndex = 0
        Me.ApplyChangesChartsMinorGrid.Text = "  Apply changes"
        Me.ApplyChangesChartsMinorGrid.UseVisualStyleBackColor = true
        '
        'MinorGrid
        '
        Me.MinorGrid.BackColor = System.Drawing.Color.Transparent
        Me.MinorGrid.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MinorGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.MinorGrid.FlatAppearance.BorderSize = 0
        Me.MinorGrid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MinorGrid.Font = New System.Drawing.Font("Segoe UI", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.MinorGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MinorGrid.Location = New System.Drawing.Point(10, 292)
        Me.MinorGrid.Margin = New System.Windows.Forms.Padding(0)
        Me.MinorGrid.Name = "MinorGrid"
        Me.MinorGrid.Size = New System.Drawing.Size(616, 32)
        Me.MinorGrid.TabIndex = 2
        Me.MinorGrid.Text = "  Minor Gridlines"
        Me.MinorGrid.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.MinorGrid.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.MinorGrid.UseVisualStyleBackColor = false
        '
        'Panel47
        '
        Me.Panel47.AutoSize = true
        Me.Panel47.Controls.Add(Me.Panel38)
        Me.Panel47.Controls.Add(Me.ApplyChangesChartsMajorGrid)
        Me.Panel47.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel47.Location = New System.Drawing.Point(10, 32)
        Me.Panel47.Name = "Panel47"
        Me.Panel47.Padding = New System.Windows.Forms.Padding(30, 9, 10, 9)
        Me.Panel47.Size = New System.Drawing.Size(616, 260)
        Me.Panel47.TabIndex = 1
        Me.Panel47.Visible = false
        '
        'Panel38
        '
        Me.Panel38.AutoSize = true
        Me.Panel38.Controls.Add(Me.TableLayoutPanel42)
        Me.Panel38.Controls.Add(Me.RadioButton17)
        Me.Panel38.Controls.Add(Me.RadioButton15)
        Me.Panel38.Controls.Add(Me.RadioButton16)
        Me.Panel38.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel38.Location = New System.Drawing.Point(30, 36)
        Me.Panel38.Name = "Panel38"
        Me.Panel38.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.Panel38.Size = New System.Drawing.Size(576, 215)
        Me.Panel38.TabIndex = 1
        Me.Panel38.Visible = false
        '
        'TableLayoutPanel42
        '
        Me.TableLayoutPanel42.AutoSize = true
        Me.TableLayoutPanel42.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel42.ColumnCount = 2
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.TableLayoutPanel42.Controls.Add(Me.majorGridlinesDashstyleCB, 1, 3)
        Me.TableLayoutPanel42.Controls.Add(Me.majorGridlinesWidthNB, 1, 2)
        Me.TableLayoutPanel42.Controls.Add(Me.majorGridlinesDashstyleChk, 0, 3)
        Me.TableLayoutPanel42.Controls.Add(Me.majorGridlinesWidthChk, 0, 2)
        Me.TableLayoutPanel42.Controls.Add(Me.majorGridlinesColorChk, 0, 0)
        Me.TableLayoutPanel42.Controls.Add(Me.chartsMajorGridlinesColorCB, 1, 0)
        Me.TableLayoutPanel42.Controls.Add(Me.majorGridlinesTransparencyChk, 0, 1)
        Me.TableLayoutPanel42.Controls.Add(Me.majorGridlinesTransparencyNB, 1, 1)
        Me.TableLayoutPanel42.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TableLayoutPanel42.Location = New System.Drawing.Point(35, 75)
        Me.TableLayoutPanel42.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel42.Name = "TableLayoutPanel42"
        Me.TableLayoutPanel42.Padding = New System.Windows.Forms.Padding(25, 0, 0, 0)
        Me.TableLayoutPanel42.RowCount = 4
        Me.TableLayoutPanel42.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35!))
        Me.TableLayoutPanel42.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35!))
        Me.TableLayoutPanel42.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35!))
        Me.TableLayoutPanel42.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35!))
        Me.TableLayoutPanel42.Size = New System.Drawing.Size(541, 140)
        Me.TableLayoutPanel42.TabIndex = 3
        Me.TableLayoutPanel42.Visible = false
        '
        'majorGridlinesDashstyleCB
        '
        Me.majorGridlinesDashstyleCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.majorGridlinesDashstyleCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.majorGridlinesDashstyleCB.FormattingEnabled = true
        Me.majorGridlinesDashstyleCB.Location = New System.Drawing.Point(286, 108)
        Me.majorGridlinesDashstyleCB.Name = "majorGridlinesDashstyleCB"
        Me.majorGridlinesDashstyleCB.Size = New System.Drawing.Size(252, 29)
        Me.majorGridlinesDashstyleCB.TabIndex = 7
        '
        'majorGridlinesWidthNB
        '
        Me.majorGridlinesWidthNB.DecimalPlaces = 2
        Me.majorGridlinesWidthNB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.majorGridlinesWidthNB.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.majorGridlinesWidthNB.Location = New System.Drawing.Point(285, 72)
        Me.majorGridlinesWidthNB.Margin = New System.Windows.Forms.Padding(2)
        Me.majorGridlinesWidthNB.Name = "majorGridlinesWidthNB"
        Me.majorGridlinesWidthNB.Size = New System.Drawing.Size(254, 29)
        Me.majorGridlinesWidthNB.TabIndex = 5
        '
        'majorGridlinesDashstyleChk
        '
        Me.majorGridlinesDashstyleChk.AutoSize = true
        Me.majorGridlinesDashstyleChk.Dock = System.Windows.Forms.DockStyle.Fill
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
End Class
