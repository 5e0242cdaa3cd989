Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ribbon1))
        Me.Tab1 = Me.Factory.CreateRibbonTab
        Me.Tab2 = Me.Factory.CreateRibbonTab
        Me.Group4 = Me.Factory.CreateRibbonGroup
        Me.Group9 = Me.Factory.CreateRibbonGroup
        Me.Group3 = Me.Factory.CreateRibbonGroup
        Me.Group5 = Me.Factory.CreateRibbonGroup
        Me.Group10 = Me.Factory.CreateRibbonGroup
        Me.Group1 = Me.Factory.CreateRibbonGroup
        Me.Group6 = Me.Factory.CreateRibbonGroup
        Me.Group8 = Me.Factory.CreateRibbonGroup
        Me.Menu2 = Me.Factory.CreateRibbonMenu
        Me.Separator6 = Me.Factory.CreateRibbonSeparator
        Me.CopyExactFormulaButton = Me.Factory.CreateRibbonButton
        Me.Separator18 = Me.Factory.CreateRibbonSeparator
        Me.fixFormulasButton = Me.Factory.CreateRibbonButton
        Me.unfixFormulasButton = Me.Factory.CreateRibbonButton
        Me.Separator23 = Me.Factory.CreateRibbonSeparator
        Me.AddIfErrorButton = Me.Factory.CreateRibbonButton
        Me.removeIfErrorButton = Me.Factory.CreateRibbonButton
        Me.Separator2 = Me.Factory.CreateRibbonSeparator
        Me.MultiplyButton = Me.Factory.CreateRibbonButton
        Me.DivideButton = Me.Factory.CreateRibbonButton
        Me.Separator19 = Me.Factory.CreateRibbonSeparator
        Me.AddPercentTotalButton = Me.Factory.CreateRibbonButton
        Me.AddDiffColumnsButton = Me.Factory.CreateRibbonButton
        Me.AddCAGRButton = Me.Factory.CreateRibbonButton
        Me.Separator15 = Me.Factory.CreateRibbonSeparator
        Me.SwapRangesButton = Me.Factory.CreateRibbonButton
        Me.AddTextToFormulaButton = Me.Factory.CreateRibbonButton
        Me.AddPeriodNamesButton = Me.Factory.CreateRibbonButton
        Me.Separator33 = Me.Factory.CreateRibbonSeparator
        Me.Button2 = Me.Factory.CreateRibbonButton
        Me.Separator1 = Me.Factory.CreateRibbonSeparator
        Me.Button5 = Me.Factory.CreateRibbonButton
        Me.Button6 = Me.Factory.CreateRibbonButton
        Me.Separator16 = Me.Factory.CreateRibbonSeparator
        Me.FillWithZerosButton = Me.Factory.CreateRibbonButton
        Me.Menu7 = Me.Factory.CreateRibbonMenu
        Me.fillTopToBottom = Me.Factory.CreateRibbonButton
        Me.fillBottomToTop = Me.Factory.CreateRibbonButton
        Me.Separator24 = Me.Factory.CreateRibbonSeparator
        Me.fillLeftToRightButton = Me.Factory.CreateRibbonButton
        Me.fillRightToLeftButton = Me.Factory.CreateRibbonButton
        Me.Menu3 = Me.Factory.CreateRibbonMenu
        Me.Separator3 = Me.Factory.CreateRibbonSeparator
        Me.HighlightDuplicatesButton = Me.Factory.CreateRibbonButton
        Me.HighlightDifferencesButton = Me.Factory.CreateRibbonButton
        Me.Separator27 = Me.Factory.CreateRibbonSeparator
        Me.InsertRowsButton = Me.Factory.CreateRibbonButton
        Me.InsertColumnsButton = Me.Factory.CreateRibbonButton
        Me.Separator20 = Me.Factory.CreateRibbonSeparator
        Me.OutlineGroupsBasedonIndentButton = Me.Factory.CreateRibbonButton
        Me.IndentBasedonGroupOutlineButton = Me.Factory.CreateRibbonButton
        Me.Separator26 = Me.Factory.CreateRibbonSeparator
        Me.IndentAndOutlineFromSumBUtton = Me.Factory.CreateRibbonButton
        Me.Separator8 = Me.Factory.CreateRibbonSeparator
        Me.AddSubtotalLinesButton = Me.Factory.CreateRibbonButton
        Me.RemoveSubtotalLinesButton = Me.Factory.CreateRibbonButton
        Me.Separator17 = Me.Factory.CreateRibbonSeparator
        Me.CenterAcrossSelectionButton = Me.Factory.CreateRibbonButton
        Me.Separator22 = Me.Factory.CreateRibbonSeparator
        Me.RemoveTrailingAndLeadingButton = Me.Factory.CreateRibbonButton
        Me.TransformUpperCaseButton = Me.Factory.CreateRibbonButton
        Me.TransformLowerCaseButton = Me.Factory.CreateRibbonButton
        Me.TransformSentenceCaseButton = Me.Factory.CreateRibbonButton
        Me.Button3 = Me.Factory.CreateRibbonButton
        Me.Menu1 = Me.Factory.CreateRibbonMenu
        Me.Separator21 = Me.Factory.CreateRibbonSeparator
        Me.Menu5 = Me.Factory.CreateRibbonMenu
        Me.NumberNoDecFormatButton = Me.Factory.CreateRibbonButton
        Me.NumberFormatButton = Me.Factory.CreateRibbonButton
        Me.Menu6 = Me.Factory.CreateRibbonMenu
        Me.PercentNoDecFormatButton = Me.Factory.CreateRibbonButton
        Me.PercentageFormatButton = Me.Factory.CreateRibbonButton
        Me.Separator25 = Me.Factory.CreateRibbonSeparator
        Me.TotalFormatButton = Me.Factory.CreateRibbonButton
        Me.SubtotalFormatButton = Me.Factory.CreateRibbonButton
        Me.HiddenSubtotalButton = Me.Factory.CreateRibbonButton
        Me.Separator28 = Me.Factory.CreateRibbonSeparator
        Me.TableTitleButton = Me.Factory.CreateRibbonButton
        Me.tableHeaderFormatButton = Me.Factory.CreateRibbonButton
        Me.Button24 = Me.Factory.CreateRibbonButton
        Me.Separator49 = Me.Factory.CreateRibbonSeparator
        Me.Button16 = Me.Factory.CreateRibbonButton
        Me.Separator9 = Me.Factory.CreateRibbonSeparator
        Me.Separator10 = Me.Factory.CreateRibbonSeparator
        Me.CustomFormat1Button = Me.Factory.CreateRibbonButton
        Me.CustomFormat2Button = Me.Factory.CreateRibbonButton
        Me.CustomFormat3Button = Me.Factory.CreateRibbonButton
        Me.CustomFormat4Button = Me.Factory.CreateRibbonButton
        Me.CustomFormat5Button = Me.Factory.CreateRibbonButton
        Me.Menu8 = Me.Factory.CreateRibbonMenu
        Me.CustomFormat6Button = Me.Factory.CreateRibbonButton
        Me.CustomFormat7Button = Me.Factory.CreateRibbonButton
        Me.CustomFormat8Button = Me.Factory.CreateRibbonButton
        Me.CustomFormat9Button = Me.Factory.CreateRibbonButton
        Me.CustomFormat10Button = Me.Factory.CreateRibbonButton
        Me.CustomFormat11Button = Me.Factory.CreateRibbonButton
        Me.Separator11 = Me.Factory.CreateRibbonSeparator
        Me.Separator29 = Me.Factory.CreateRibbonSeparator
        Me.HighlightButton = Me.Factory.CreateRibbonButton
        Me.Highlight2Button = Me.Factory.CreateRibbonButton
        Me.YellowButton = Me.Factory.CreateRibbonButton
        Me.GreenButton = Me.Factory.CreateRibbonButton
        Me.Separator14 = Me.Factory.CreateRibbonSeparator
        Me.Separator30 = Me.Factory.CreateRibbonSeparator
        Me.AddHierarchyLevelButton = Me.Factory.CreateRibbonButton
        Me.RemoveHierarchyLevelButton = Me.Factory.CreateRibbonButton
        Me.navigateButton = Me.Factory.CreateRibbonButton
        Me.WorksheetBrowserButton = Me.Factory.CreateRibbonButton
        Me.ObjectBrowserButton = Me.Factory.CreateRibbonButton
        Me.jumpToLastCellButton = Me.Factory.CreateRibbonButton
        Me.subtotalFormulaButton = Me.Factory.CreateRibbonButton
        Me.CreateSumFormulaButton = Me.Factory.CreateRibbonButton
        Me.Menu11 = Me.Factory.CreateRibbonMenu
        Me.Separator42 = Me.Factory.CreateRibbonSeparator
        Me.CreateSumIfsButton = Me.Factory.CreateRibbonButton
        Me.TransformSumIfsButton = Me.Factory.CreateRibbonButton
        Me.Separator36 = Me.Factory.CreateRibbonSeparator
        Me.Separator43 = Me.Factory.CreateRibbonSeparator
        Me.CreateIndexMatchButton = Me.Factory.CreateRibbonButton
        Me.TransformIndexMatchButton = Me.Factory.CreateRibbonButton
        Me.Separator5 = Me.Factory.CreateRibbonSeparator
        Me.Separator44 = Me.Factory.CreateRibbonSeparator
        Me.CreateIndirectButton = Me.Factory.CreateRibbonButton
        Me.RemoveIndirectButton = Me.Factory.CreateRibbonButton
        Me.Separator13 = Me.Factory.CreateRibbonSeparator
        Me.Separator45 = Me.Factory.CreateRibbonSeparator
        Me.ConvertSubToSumButton = Me.Factory.CreateRibbonButton
        Me.ConvertSumtoSubButton = Me.Factory.CreateRibbonButton
        Me.copySubtotalButton = Me.Factory.CreateRibbonButton
        Me.Menu14 = Me.Factory.CreateRibbonMenu
        Me.Separator34 = Me.Factory.CreateRibbonSeparator
        Me.Symbol1Button = Me.Factory.CreateRibbonButton
        Me.Symbol2Button = Me.Factory.CreateRibbonButton
        Me.Symbol3Button = Me.Factory.CreateRibbonButton
        Me.Symbol4Button = Me.Factory.CreateRibbonButton
        Me.Symbol5Button = Me.Factory.CreateRibbonButton
        Me.Separator32 = Me.Factory.CreateRibbonSeparator
        Me.Symbol8Button = Me.Factory.CreateRibbonButton
        Me.Symbol9Button = Me.Factory.CreateRibbonButton
        Me.Symbol10Button = Me.Factory.CreateRibbonButton
        Me.Symbol11Button = Me.Factory.CreateRibbonButton
        Me.Symbol12Button = Me.Factory.CreateRibbonButton
        Me.Separator53 = Me.Factory.CreateRibbonSeparator
        Me.Menu9 = Me.Factory.CreateRibbonMenu
        Me.Symbol13Button = Me.Factory.CreateRibbonButton
        Me.Symbol14Button = Me.Factory.CreateRibbonButton
        Me.Symbol15Button = Me.Factory.CreateRibbonButton
        Me.Symbol16Button = Me.Factory.CreateRibbonButton
        Me.Symbol17Button = Me.Factory.CreateRibbonButton
        Me.AddSheetButton = Me.Factory.CreateRibbonButton
        Me.Menu4 = Me.Factory.CreateRibbonMenu
        Me.Separator46 = Me.Factory.CreateRibbonSeparator
        Me.sheetLinksButton = Me.Factory.CreateRibbonButton
        Me.Separator37 = Me.Factory.CreateRibbonSeparator
        Me.SummarizeCellsButton = Me.Factory.CreateRibbonButton
        Me.Separator38 = Me.Factory.CreateRibbonSeparator
        Me.Separator48 = Me.Factory.CreateRibbonSeparator
        Me.sortRowsButton = Me.Factory.CreateRibbonButton
        Me.sortColumnsButton = Me.Factory.CreateRibbonButton
        Me.Separator39 = Me.Factory.CreateRibbonSeparator
        Me.Separator50 = Me.Factory.CreateRibbonSeparator
        Me.addSimilarItemsButton = Me.Factory.CreateRibbonButton
        Me.CompareColsButton = Me.Factory.CreateRibbonButton
        Me.Separator47 = Me.Factory.CreateRibbonSeparator
        Me.cleanWBButton = Me.Factory.CreateRibbonButton
        Me.Button42 = Me.Factory.CreateRibbonButton
        Me.Separator4 = Me.Factory.CreateRibbonSeparator
        Me.precedentRangesButton = Me.Factory.CreateRibbonButton
        Me.dependentRangesButton = Me.Factory.CreateRibbonButton
        Me.Separator35 = Me.Factory.CreateRibbonSeparator
        Me.sheetPrecedentsButton = Me.Factory.CreateRibbonButton
        Me.sheetDependentsButton = Me.Factory.CreateRibbonButton
        Me.TempSelectButton = Me.Factory.CreateRibbonButton
        Me.SelectButton = Me.Factory.CreateRibbonButton
        Me.ModifySelectButton = Me.Factory.CreateRibbonButton
        Me.CopyAndPasteButton = Me.Factory.CreateRibbonButton
        Me.convertPivotButton = Me.Factory.CreateRibbonButton
        Me.Menu13 = Me.Factory.CreateRibbonMenu
        Me.applyFormatsToPivotTableButton = Me.Factory.CreateRibbonButton
        Me.Separator41 = Me.Factory.CreateRibbonSeparator
        Me.RemoveDataModelButton = Me.Factory.CreateRibbonButton
        Me.Separator40 = Me.Factory.CreateRibbonSeparator
        Me.Menu12 = Me.Factory.CreateRibbonMenu
        Me.Button1 = Me.Factory.CreateRibbonButton
        Me.Separator31 = Me.Factory.CreateRibbonSeparator
        Me.ReplaceCubeCritWithRef = Me.Factory.CreateRibbonButton
        Me.ReplaceRefCubeWithCrit = Me.Factory.CreateRibbonButton
        Me.Separator7 = Me.Factory.CreateRibbonSeparator
        Me.SplitNestedCube = Me.Factory.CreateRibbonButton
        Me.Separator52 = Me.Factory.CreateRibbonSeparator
        Me.WrapCubeAroundN = Me.Factory.CreateRibbonButton
        Me.Menu10 = Me.Factory.CreateRibbonMenu
        Me.Separator51 = Me.Factory.CreateRibbonSeparator
        Me.CustomChartFormat1Button = Me.Factory.CreateRibbonButton
        Me.CustomChartFormat2Button = Me.Factory.CreateRibbonButton
        Me.CustomChartFormat3Button = Me.Factory.CreateRibbonButton
        Me.CustomChartFormat4Button = Me.Factory.CreateRibbonButton
        Me.CustomChartFormat5Button = Me.Factory.CreateRibbonButton
        Me.Separator12 = Me.Factory.CreateRibbonSeparator
        Me.chartColorPainterButton = Me.Factory.CreateRibbonButton
        Me.chartNavigationButton = Me.Factory.CreateRibbonButton
        Me.Menu15 = Me.Factory.CreateRibbonMenu
        Me.createBridgeChartButton = Me.Factory.CreateRibbonButton
        Me.formatSettingsButton = Me.Factory.CreateRibbonButton
        Me.guidanceButton = Me.Factory.CreateRibbonButton
        Me.licenseButton = Me.Factory.CreateRibbonButton
        Me.Tab1.SuspendLayout()
        Me.Tab2.SuspendLayout()
        Me.Group4.SuspendLayout()
        Me.Group9.SuspendLayout()
        Me.Group3.SuspendLayout()
        Me.Group5.SuspendLayout()
        Me.Group10.SuspendLayout()
        Me.Group1.SuspendLayout()
        Me.Group6.SuspendLayout()
        Me.Group8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office
        Me.Tab1.Label = "TabAddIns"
        Me.Tab1.Name = "Tab1"
        '
        'Tab2
        '
        Me.Tab2.Groups.Add(Me.Group4)
        Me.Tab2.Groups.Add(Me.Group9)
        Me.Tab2.Groups.Add(Me.Group3)
        Me.Tab2.Groups.Add(Me.Group5)
        Me.Tab2.Groups.Add(Me.Group10)
        Me.Tab2.Groups.Add(Me.Group1)
        Me.Tab2.Groups.Add(Me.Group6)
        Me.Tab2.Groups.Add(Me.Group8)
        Me.Tab2.KeyTip = "G"
        Me.Tab2.Label = "Accelerate"
        Me.Tab2.Name = "Tab2"
        '
        'Group4
        '
        Me.Group4.Items.Add(Me.Menu2)
        Me.Group4.Items.Add(Me.Menu3)
        Me.Group4.Items.Add(Me.Menu1)
        Me.Group4.Label = "Quick Tools"
        Me.Group4.Name = "Group4"
        '
        'Group9
        '
        Me.Group9.Items.Add(Me.navigateButton)
        Me.Group9.Items.Add(Me.WorksheetBrowserButton)
        Me.Group9.Items.Add(Me.ObjectBrowserButton)
        Me.Group9.Items.Add(Me.jumpToLastCellButton)
        Me.Group9.Label = "Navigation"
        Me.Group9.Name = "Group9"
        '
        'Group3
        '
        Me.Group3.Items.Add(Me.subtotalFormulaButton)
        Me.Group3.Items.Add(Me.CreateSumFormulaButton)
        Me.Group3.Items.Add(Me.Menu11)
        Me.Group3.Items.Add(Me.copySubtotalButton)
        Me.Group3.Label = "Key Functions"
        Me.Group3.Name = "Group3"
        '
        'Group5
        '
        Me.Group5.Items.Add(Me.Menu14)
        Me.Group5.Items.Add(Me.AddSheetButton)
        Me.Group5.Items.Add(Me.Menu4)
        Me.Group5.Label = "Utilities"
        Me.Group5.Name = "Group5"
        '
        'Group10
        '
        Me.Group10.Items.Add(Me.TempSelectButton)
        Me.Group10.Items.Add(Me.SelectButton)
        Me.Group10.Items.Add(Me.ModifySelectButton)
        Me.Group10.Items.Add(Me.CopyAndPasteButton)
        Me.Group10.Label = "Selections, Copy && Paste"
        Me.Group10.Name = "Group10"
        '
        'Group1
        '
        Me.Group1.Items.Add(Me.convertPivotButton)
        Me.Group1.Items.Add(Me.Menu13)
        Me.Group1.Label = "PivotTables && Data Model"
        Me.Group1.Name = "Group1"
        '
        'Group6
        '
        Me.Group6.Items.Add(Me.Menu10)
        Me.Group6.Items.Add(Me.chartNavigationButton)
        Me.Group6.Items.Add(Me.Menu15)
        Me.Group6.Label = "Charts"
        Me.Group6.Name = "Group6"
        '
        'Group8
        '
        Me.Group8.Items.Add(Me.formatSettingsButton)
        Me.Group8.Items.Add(Me.guidanceButton)
        Me.Group8.Items.Add(Me.licenseButton)
        Me.Group8.Label = "General"
        Me.Group8.Name = "Group8"
        '
        'Menu2
        '
        Me.Menu2.Image = CType(resources.GetObject("Menu2.Image"), System.Drawing.Image)
        Me.Menu2.Items.Add(Me.Separator6)
        Me.Menu2.Items.Add(Me.CopyExactFormulaButton)
        Me.Menu2.Items.Add(Me.Separator18)
        Me.Menu2.Items.Add(Me.fixFormulasButton)
        Me.Menu2.Items.Add(Me.unfixFormulasButton)
        Me.Menu2.Items.Add(Me.Separator23)
        Me.Menu2.Items.Add(Me.AddIfErrorButton)
        Me.Menu2.Items.Add(Me.removeIfErrorButton)
        Me.Menu2.Items.Add(Me.Separator2)
        Me.Menu2.Items.Add(Me.MultiplyButton)
        Me.Menu2.Items.Add(Me.DivideButton)
        Me.Menu2.Items.Add(Me.Separator19)
        Me.Menu2.Items.Add(Me.AddPercentTotalButton)
        Me.Menu2.Items.Add(Me.AddDiffColumnsButton)
        Me.Menu2.Items.Add(Me.AddCAGRButton)
        Me.Menu2.Items.Add(Me.Separator15)
        Me.Menu2.Items.Add(Me.SwapRangesButton)
        Me.Menu2.Items.Add(Me.AddTextToFormulaButton)
        Me.Menu2.Items.Add(Me.AddPeriodNamesButton)
        Me.Menu2.Items.Add(Me.Separator33)
        Me.Menu2.Items.Add(Me.Button2)
        Me.Menu2.Items.Add(Me.Separator1)
        Me.Menu2.Items.Add(Me.Button5)
        Me.Menu2.Items.Add(Me.Button6)
        Me.Menu2.Items.Add(Me.Separator16)
        Me.Menu2.Items.Add(Me.FillWithZerosButton)
        Me.Menu2.Items.Add(Me.Menu7)
        Me.Menu2.KeyTip = "1"
        Me.Menu2.Label = "Toolbox 1"
        Me.Menu2.Name = "Menu2"
        Me.Menu2.ScreenTip = "Calculation and Analysis Tools"
        Me.Menu2.ShowImage = True
        '
        'Separator6
        '
        Me.Separator6.Name = "Separator6"
        Me.Separator6.Title = "Formulas"
        '
        'CopyExactFormulaButton
        '
        Me.CopyExactFormulaButton.Image = CType(resources.GetObject("CopyExactFormulaButton.Image"), System.Drawing.Image)
        Me.CopyExactFormulaButton.Label = "&Copy Exact Formula"
        Me.CopyExactFormulaButton.Name = "CopyExactFormulaButton"
        Me.CopyExactFormulaButton.ShowImage = True
        '
        'Separator18
        '
        Me.Separator18.Name = "Separator18"
        '
        'fixFormulasButton
        '
        Me.fixFormulasButton.Image = CType(resources.GetObject("fixFormulasButton.Image"), System.Drawing.Image)
        Me.fixFormulasButton.Label = "&Fix Formula References"
        Me.fixFormulasButton.Name = "fixFormulasButton"
        Me.fixFormulasButton.ShowImage = True
        '
        'unfixFormulasButton
        '
        Me.unfixFormulasButton.Image = CType(resources.GetObject("unfixFormulasButton.Image"), System.Drawing.Image)
        Me.unfixFormulasButton.Label = "&Unfix Formula References"
        Me.unfixFormulasButton.Name = "unfixFormulasButton"
        Me.unfixFormulasButton.ShowImage = True
        '
        'Separator23
        '
        Me.Separator23.Name = "Separator23"
        '
        'AddIfErrorButton
        '
        Me.AddIfErrorButton.Image = CType(resources.GetObject("AddIfErrorButton.Image"), System.Drawing.Image)
        Me.AddIfErrorButton.Label = "Add IF&ERROR to Formula"
        Me.AddIfErrorButton.Name = "AddIfErrorButton"
        Me.AddIfErrorButton.ShowImage = True
        '
        'removeIfErrorButton
        '
        Me.removeIfErrorButton.Image = CType(resources.GetObject("removeIfErrorButton.Image"), System.Drawing.Image)
        Me.removeIfErrorButton.Label = "&Remove IFERROR from Formula"
        Me.removeIfErrorButton.Name = "removeIfErrorButton"
        Me.removeIfErrorButton.ShowImage = True
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        Me.Separator2.Title = "Quick Calculations"
        '
        'MultiplyButton
        '
        Me.MultiplyButton.Image = CType(resources.GetObject("MultiplyButton.Image"), System.Drawing.Image)
        Me.MultiplyButton.Label = "&Multiply by"
        Me.MultiplyButton.Name = "MultiplyButton"
        Me.MultiplyButton.ShowImage = True
        '
        'DivideButton
        '
        Me.DivideButton.Image = CType(resources.GetObject("DivideButton.Image"), System.Drawing.Image)
        Me.DivideButton.Label = "D&ivide by"
        Me.DivideButton.Name = "DivideButton"
        Me.DivideButton.ShowImage = True
        '
        'Separator19
        '
        Me.Separator19.Name = "Separator19"
        '
        'AddPercentTotalButton
        '
        Me.AddPercentTotalButton.Image = CType(resources.GetObject("AddPercentTotalButton.Image"), System.Drawing.Image)
        Me.AddPercentTotalButton.Label = "Add Percentage of &Total "
        Me.AddPercentTotalButton.Name = "AddPercentTotalButton"
        Me.AddPercentTotalButton.ShowImage = True
        '
        'AddDiffColumnsButton
        '
        Me.AddDiffColumnsButton.Image = CType(resources.GetObject("AddDiffColumnsButton.Image"), System.Drawing.Image)
        Me.AddDiffColumnsButton.Label = "Add &Difference"
        Me.AddDiffColumnsButton.Name = "AddDiffColumnsButton"
        Me.AddDiffColumnsButton.ShowImage = True
        '
        'AddCAGRButton
        '
        Me.AddCAGRButton.Image = CType(resources.GetObject("AddCAGRButton.Image"), System.Drawing.Image)
        Me.AddCAGRButton.Label = "Add CA&GR"
        Me.AddCAGRButton.Name = "AddCAGRButton"
        Me.AddCAGRButton.ShowImage = True
        '
        'Separator15
        '
        Me.Separator15.Name = "Separator15"
        Me.Separator15.Title = "Structural Tools"
        '
        'SwapRangesButton
        '
        Me.SwapRangesButton.Image = CType(resources.GetObject("SwapRangesButton.Image"), System.Drawing.Image)
        Me.SwapRangesButton.Label = "S&wap Formulas Between Two Ranges"
        Me.SwapRangesButton.Name = "SwapRangesButton"
        Me.SwapRangesButton.ShowImage = True
        '
        'AddTextToFormulaButton
        '
        Me.AddTextToFormulaButton.Image = CType(resources.GetObject("AddTextToFormulaButton.Image"), System.Drawing.Image)
        Me.AddTextToFormulaButton.Label = "Add Text to Formula or &Value"
        Me.AddTextToFormulaButton.Name = "AddTextToFormulaButton"
        Me.AddTextToFormulaButton.ShowImage = True
        '
        'AddPeriodNamesButton
        '
        Me.AddPeriodNamesButton.Image = CType(resources.GetObject("AddPeriodNamesButton.Image"), System.Drawing.Image)
        Me.AddPeriodNamesButton.Label = "Add Period Name &Labels"
        Me.AddPeriodNamesButton.Name = "AddPeriodNamesButton"
        Me.AddPeriodNamesButton.ShowImage = True
        '
        'Separator33
        '
        Me.Separator33.Name = "Separator33"
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Label = "Add &HyperLink to Cell Reference"
        Me.Button2.Name = "Button2"
        Me.Button2.ShowImage = True
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Label = "Bri&ng Formula Forward"
        Me.Button5.Name = "Button5"
        Me.Button5.ShowImage = True
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Label = "&Send Formula Backward"
        Me.Button6.Name = "Button6"
        Me.Button6.ShowImage = True
        '
        'Separator16
        '
        Me.Separator16.Name = "Separator16"
        '
        'FillWithZerosButton
        '
        Me.FillWithZerosButton.Image = CType(resources.GetObject("FillWithZerosButton.Image"), System.Drawing.Image)
        Me.FillWithZerosButton.Label = "Fill Empty Cells with &Zero"
        Me.FillWithZerosButton.Name = "FillWithZerosButton"
        Me.FillWithZerosButton.ShowImage = True
        '
        'Menu7
        '
        Me.Menu7.Image = CType(resources.GetObject("Menu7.Image"), System.Drawing.Image)
        Me.Menu7.Items.Add(Me.fillTopToBottom)
        Me.Menu7.Items.Add(Me.fillBottomToTop)
        Me.Menu7.Items.Add(Me.Separator24)
        Me.Menu7.Items.Add(Me.fillLeftToRightButton)
        Me.Menu7.Items.Add(Me.fillRightToLeftButton)
        Me.Menu7.Label = "&AutoFill Cells"
        Me.Menu7.Name = "Menu7"
        Me.Menu7.ShowImage = True
        '
        'fillTopToBottom
        '
        Me.fillTopToBottom.Label = "Fill &Down"
        Me.fillTopToBottom.Name = "fillTopToBottom"
        Me.fillTopToBottom.ShowImage = True
        '
        'fillBottomToTop
        '
        Me.fillBottomToTop.Label = "Fill &Up"
        Me.fillBottomToTop.Name = "fillBottomToTop"
        Me.fillBottomToTop.ShowImage = True
        '
        'Separator24
        '
        Me.Separator24.Name = "Separator24"
        '
        'fillLeftToRightButton
        '
        Me.fillLeftToRightButton.Label = "Fill &Right"
        Me.fillLeftToRightButton.Name = "fillLeftToRightButton"
        Me.fillLeftToRightButton.ShowImage = True
        '
        'fillRightToLeftButton
        '
        Me.fillRightToLeftButton.Label = "Fill &Left"
        Me.fillRightToLeftButton.Name = "fillRightToLeftButton"
        Me.fillRightToLeftButton.ShowImage = True
        '
        'Menu3
        '
        Me.Menu3.Image = CType(resources.GetObject("Menu3.Image"), System.Drawing.Image)
        Me.Menu3.Items.Add(Me.Separator3)
        Me.Menu3.Items.Add(Me.HighlightDuplicatesButton)
        Me.Menu3.Items.Add(Me.HighlightDifferencesButton)
        Me.Menu3.Items.Add(Me.Separator27)
        Me.Menu3.Items.Add(Me.InsertRowsButton)
        Me.Menu3.Items.Add(Me.InsertColumnsButton)
        Me.Menu3.Items.Add(Me.Separator20)
        Me.Menu3.Items.Add(Me.OutlineGroupsBasedonIndentButton)
        Me.Menu3.Items.Add(Me.IndentBasedonGroupOutlineButton)
        Me.Menu3.Items.Add(Me.Separator26)
        Me.Menu3.Items.Add(Me.IndentAndOutlineFromSumBUtton)
        Me.Menu3.Items.Add(Me.Separator8)
        Me.Menu3.Items.Add(Me.AddSubtotalLinesButton)
        Me.Menu3.Items.Add(Me.RemoveSubtotalLinesButton)
        Me.Menu3.Items.Add(Me.Separator17)
        Me.Menu3.Items.Add(Me.CenterAcrossSelectionButton)
        Me.Menu3.Items.Add(Me.Separator22)
        Me.Menu3.Items.Add(Me.RemoveTrailingAndLeadingButton)
        Me.Menu3.Items.Add(Me.TransformUpperCaseButton)
        Me.Menu3.Items.Add(Me.TransformLowerCaseButton)
        Me.Menu3.Items.Add(Me.TransformSentenceCaseButton)
        Me.Menu3.Items.Add(Me.Button3)
        Me.Menu3.KeyTip = "2"
        Me.Menu3.Label = "Toolbox 2"
        Me.Menu3.Name = "Menu3"
        Me.Menu3.ShowImage = True
        Me.Menu3.SuperTip = "Data Cleaning and Formatting Tools"
        '
        'Separator3
        '
        Me.Separator3.Name = "Separator3"
        Me.Separator3.Title = "Duplicates and Differences"
        '
        'HighlightDuplicatesButton
        '
        Me.HighlightDuplicatesButton.Image = CType(resources.GetObject("HighlightDuplicatesButton.Image"), System.Drawing.Image)
        Me.HighlightDuplicatesButton.Label = "&Highlight Duplicates"
        Me.HighlightDuplicatesButton.Name = "HighlightDuplicatesButton"
        Me.HighlightDuplicatesButton.ShowImage = True
        '
        'HighlightDifferencesButton
        '
        Me.HighlightDifferencesButton.Image = CType(resources.GetObject("HighlightDifferencesButton.Image"), System.Drawing.Image)
        Me.HighlightDifferencesButton.Label = "Highlight Di&fferences"
        Me.HighlightDifferencesButton.Name = "HighlightDifferencesButton"
        Me.HighlightDifferencesButton.ShowImage = True
        '
        'Separator27
        '
        Me.Separator27.Name = "Separator27"
        Me.Separator27.Title = "Rows/Columns"
        '
        'InsertRowsButton
        '
        Me.InsertRowsButton.Image = CType(resources.GetObject("InsertRowsButton.Image"), System.Drawing.Image)
        Me.InsertRowsButton.Label = "Insert &Rows"
        Me.InsertRowsButton.Name = "InsertRowsButton"
        Me.InsertRowsButton.ShowImage = True
        '
        'InsertColumnsButton
        '
        Me.InsertColumnsButton.Image = CType(resources.GetObject("InsertColumnsButton.Image"), System.Drawing.Image)
        Me.InsertColumnsButton.Label = "Insert &Columns"
        Me.InsertColumnsButton.Name = "InsertColumnsButton"
        Me.InsertColumnsButton.ShowImage = True
        '
        'Separator20
        '
        Me.Separator20.Name = "Separator20"
        Me.Separator20.Title = "Groups/Outline and Indentations"
        '
        'OutlineGroupsBasedonIndentButton
        '
        Me.OutlineGroupsBasedonIndentButton.Image = CType(resources.GetObject("OutlineGroupsBasedonIndentButton.Image"), System.Drawing.Image)
        Me.OutlineGroupsBasedonIndentButton.Label = "Apply Ro&w Groups/Outline Based on Indentation"
        Me.OutlineGroupsBasedonIndentButton.Name = "OutlineGroupsBasedonIndentButton"
        Me.OutlineGroupsBasedonIndentButton.ShowImage = True
        '
        'IndentBasedonGroupOutlineButton
        '
        Me.IndentBasedonGroupOutlineButton.Image = CType(resources.GetObject("IndentBasedonGroupOutlineButton.Image"), System.Drawing.Image)
        Me.IndentBasedonGroupOutlineButton.Label = "Apply I&ndentation Based on Row Groups/Outline"
        Me.IndentBasedonGroupOutlineButton.Name = "IndentBasedonGroupOutlineButton"
        Me.IndentBasedonGroupOutlineButton.ShowImage = True
        '
        'Separator26
        '
        Me.Separator26.Name = "Separator26"
        '
        'IndentAndOutlineFromSumBUtton
        '
        Me.IndentAndOutlineFromSumBUtton.Image = CType(resources.GetObject("IndentAndOutlineFromSumBUtton.Image"), System.Drawing.Image)
        Me.IndentAndOutlineFromSumBUtton.KeyTip = "P"
        Me.IndentAndOutlineFromSumBUtton.Label = "Apply Row &Groups && Indent Based on SUM/SUBTOTAL"
        Me.IndentAndOutlineFromSumBUtton.Name = "IndentAndOutlineFromSumBUtton"
        Me.IndentAndOutlineFromSumBUtton.ShowImage = True
        '
        'Separator8
        '
        Me.Separator8.Name = "Separator8"
        Me.Separator8.Title = "Subtotal Lines"
        '
        'AddSubtotalLinesButton
        '
        Me.AddSubtotalLinesButton.Image = CType(resources.GetObject("AddSubtotalLinesButton.Image"), System.Drawing.Image)
        Me.AddSubtotalLinesButton.Label = "A&dd 'Subtotal Lines' to Row Groups/Outline"
        Me.AddSubtotalLinesButton.Name = "AddSubtotalLinesButton"
        Me.AddSubtotalLinesButton.ShowImage = True
        '
        'RemoveSubtotalLinesButton
        '
        Me.RemoveSubtotalLinesButton.Image = CType(resources.GetObject("RemoveSubtotalLinesButton.Image"), System.Drawing.Image)
        Me.RemoveSubtotalLinesButton.Label = "Remo&ve 'Subtotal Lines' from Row Groups/Outline"
        Me.RemoveSubtotalLinesButton.Name = "RemoveSubtotalLinesButton"
        Me.RemoveSubtotalLinesButton.ShowImage = True
        '
        'Separator17
        '
        Me.Separator17.Name = "Separator17"
        Me.Separator17.Title = "Text Utilities"
        '
        'CenterAcrossSelectionButton
        '
        Me.CenterAcrossSelectionButton.Image = CType(resources.GetObject("CenterAcrossSelectionButton.Image"), System.Drawing.Image)
        Me.CenterAcrossSelectionButton.Label = "Center &Across Selection"
        Me.CenterAcrossSelectionButton.Name = "CenterAcrossSelectionButton"
        Me.CenterAcrossSelectionButton.ShowImage = True
        '
        'Separator22
        '
        Me.Separator22.Name = "Separator22"
        '
        'RemoveTrailingAndLeadingButton
        '
        Me.RemoveTrailingAndLeadingButton.Image = CType(resources.GetObject("RemoveTrailingAndLeadingButton.Image"), System.Drawing.Image)
        Me.RemoveTrailingAndLeadingButton.Label = "&Trim Text / Remove Leading and Trailing Spaces"
        Me.RemoveTrailingAndLeadingButton.Name = "RemoveTrailingAndLeadingButton"
        Me.RemoveTrailingAndLeadingButton.ShowImage = True
        '
        'TransformUpperCaseButton
        '
        Me.TransformUpperCaseButton.Image = CType(resources.GetObject("TransformUpperCaseButton.Image"), System.Drawing.Image)
        Me.TransformUpperCaseButton.Label = "Convert Text to &Upper Case"
        Me.TransformUpperCaseButton.Name = "TransformUpperCaseButton"
        Me.TransformUpperCaseButton.ShowImage = True
        '
        'TransformLowerCaseButton
        '
        Me.TransformLowerCaseButton.Image = CType(resources.GetObject("TransformLowerCaseButton.Image"), System.Drawing.Image)
        Me.TransformLowerCaseButton.Label = "Convert Text to &Lower Case"
        Me.TransformLowerCaseButton.Name = "TransformLowerCaseButton"
        Me.TransformLowerCaseButton.ShowImage = True
        '
        'TransformSentenceCaseButton
        '
        Me.TransformSentenceCaseButton.Image = CType(resources.GetObject("TransformSentenceCaseButton.Image"), System.Drawing.Image)
        Me.TransformSentenceCaseButton.Label = "Convert Text to Upper Case First Letter / &Sentence Case"
        Me.TransformSentenceCaseButton.Name = "TransformSentenceCaseButton"
        Me.TransformSentenceCaseButton.ShowImage = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Label = "Convert Text to Upper Case Each Word / T&itle Case"
        Me.Button3.Name = "Button3"
        Me.Button3.ShowImage = True
        '
        'Menu1
        '
        Me.Menu1.Image = CType(resources.GetObject("Menu1.Image"), System.Drawing.Image)
        Me.Menu1.Items.Add(Me.Separator21)
        Me.Menu1.Items.Add(Me.Menu5)
        Me.Menu1.Items.Add(Me.Menu6)
        Me.Menu1.Items.Add(Me.Separator25)
        Me.Menu1.Items.Add(Me.TotalFormatButton)
        Me.Menu1.Items.Add(Me.SubtotalFormatButton)
        Me.Menu1.Items.Add(Me.HiddenSubtotalButton)
        Me.Menu1.Items.Add(Me.Separator28)
        Me.Menu1.Items.Add(Me.TableTitleButton)
        Me.Menu1.Items.Add(Me.tableHeaderFormatButton)
        Me.Menu1.Items.Add(Me.Button24)
        Me.Menu1.Items.Add(Me.Separator49)
        Me.Menu1.Items.Add(Me.Button16)
        Me.Menu1.Items.Add(Me.Separator9)
        Me.Menu1.Items.Add(Me.Separator10)
        Me.Menu1.Items.Add(Me.CustomFormat1Button)
        Me.Menu1.Items.Add(Me.CustomFormat2Button)
        Me.Menu1.Items.Add(Me.CustomFormat3Button)
        Me.Menu1.Items.Add(Me.CustomFormat4Button)
        Me.Menu1.Items.Add(Me.CustomFormat5Button)
        Me.Menu1.Items.Add(Me.Menu8)
        Me.Menu1.Items.Add(Me.Separator11)
        Me.Menu1.Items.Add(Me.Separator29)
        Me.Menu1.Items.Add(Me.HighlightButton)
        Me.Menu1.Items.Add(Me.Highlight2Button)
        Me.Menu1.Items.Add(Me.YellowButton)
        Me.Menu1.Items.Add(Me.GreenButton)
        Me.Menu1.Items.Add(Me.Separator14)
        Me.Menu1.Items.Add(Me.Separator30)
        Me.Menu1.Items.Add(Me.AddHierarchyLevelButton)
        Me.Menu1.Items.Add(Me.RemoveHierarchyLevelButton)
        Me.Menu1.KeyTip = "3"
        Me.Menu1.Label = "Formats"
        Me.Menu1.Name = "Menu1"
        Me.Menu1.ScreenTip = "Formats"
        Me.Menu1.ShowImage = True
        Me.Menu1.SuperTip = "Selection of formats"
        '
        'Separator21
        '
        Me.Separator21.Name = "Separator21"
        Me.Separator21.Title = "Number Formats"
        '
        'Menu5
        '
        Me.Menu5.Image = CType(resources.GetObject("Menu5.Image"), System.Drawing.Image)
        Me.Menu5.Items.Add(Me.NumberNoDecFormatButton)
        Me.Menu5.Items.Add(Me.NumberFormatButton)
        Me.Menu5.Label = "&Number"
        Me.Menu5.Name = "Menu5"
        Me.Menu5.ShowImage = True
        '
        'NumberNoDecFormatButton
        '
        Me.NumberNoDecFormatButton.Image = CType(resources.GetObject("NumberNoDecFormatButton.Image"), System.Drawing.Image)
        Me.NumberNoDecFormatButton.Label = "&No Decimals"
        Me.NumberNoDecFormatButton.Name = "NumberNoDecFormatButton"
        Me.NumberNoDecFormatButton.ShowImage = True
        '
        'NumberFormatButton
        '
        Me.NumberFormatButton.Image = CType(resources.GetObject("NumberFormatButton.Image"), System.Drawing.Image)
        Me.NumberFormatButton.Label = "&1 Decimal"
        Me.NumberFormatButton.Name = "NumberFormatButton"
        Me.NumberFormatButton.ShowImage = True
        '
        'Menu6
        '
        Me.Menu6.Image = CType(resources.GetObject("Menu6.Image"), System.Drawing.Image)
        Me.Menu6.Items.Add(Me.PercentNoDecFormatButton)
        Me.Menu6.Items.Add(Me.PercentageFormatButton)
        Me.Menu6.Label = "&Percentage"
        Me.Menu6.Name = "Menu6"
        Me.Menu6.ShowImage = True
        '
        'PercentNoDecFormatButton
        '
        Me.PercentNoDecFormatButton.Image = CType(resources.GetObject("PercentNoDecFormatButton.Image"), System.Drawing.Image)
        Me.PercentNoDecFormatButton.Label = "&No Decimals"
        Me.PercentNoDecFormatButton.Name = "PercentNoDecFormatButton"
        Me.PercentNoDecFormatButton.ShowImage = True
        '
        'PercentageFormatButton
        '
        Me.PercentageFormatButton.Image = CType(resources.GetObject("PercentageFormatButton.Image"), System.Drawing.Image)
        Me.PercentageFormatButton.Label = "&1 Decimals"
        Me.PercentageFormatButton.Name = "PercentageFormatButton"
        Me.PercentageFormatButton.ShowImage = True
        '
        'Separator25
        '
        Me.Separator25.Name = "Separator25"
        Me.Separator25.Title = "Row Formats"
        '
        'TotalFormatButton
        '
        Me.TotalFormatButton.Image = CType(resources.GetObject("TotalFormatButton.Image"), System.Drawing.Image)
        Me.TotalFormatButton.Label = "&Total Row"
        Me.TotalFormatButton.Name = "TotalFormatButton"
        Me.TotalFormatButton.ScreenTip = "Total"
        Me.TotalFormatButton.ShowImage = True
        Me.TotalFormatButton.SuperTip = "Apply ""Total"" format to selection"
        '
        'SubtotalFormatButton
        '
        Me.SubtotalFormatButton.Image = CType(resources.GetObject("SubtotalFormatButton.Image"), System.Drawing.Image)
        Me.SubtotalFormatButton.Label = "&Subtotal Row"
        Me.SubtotalFormatButton.Name = "SubtotalFormatButton"
        Me.SubtotalFormatButton.ScreenTip = "Subtotal"
        Me.SubtotalFormatButton.ShowImage = True
        Me.SubtotalFormatButton.SuperTip = "Apply ""Subtotal"" format to selection"
        '
        'HiddenSubtotalButton
        '
        Me.HiddenSubtotalButton.Image = CType(resources.GetObject("HiddenSubtotalButton.Image"), System.Drawing.Image)
        Me.HiddenSubtotalButton.Label = "Subt&otal Line"
        Me.HiddenSubtotalButton.Name = "HiddenSubtotalButton"
        Me.HiddenSubtotalButton.ShowImage = True
        '
        'Separator28
        '
        Me.Separator28.Name = "Separator28"
        Me.Separator28.Title = "Header and Other Formats"
        '
        'TableTitleButton
        '
        Me.TableTitleButton.Image = CType(resources.GetObject("TableTitleButton.Image"), System.Drawing.Image)
        Me.TableTitleButton.Label = "Table T&itle"
        Me.TableTitleButton.Name = "TableTitleButton"
        Me.TableTitleButton.ShowImage = True
        '
        'tableHeaderFormatButton
        '
        Me.tableHeaderFormatButton.Image = CType(resources.GetObject("tableHeaderFormatButton.Image"), System.Drawing.Image)
        Me.tableHeaderFormatButton.Label = "Table H&eader Row"
        Me.tableHeaderFormatButton.Name = "tableHeaderFormatButton"
        Me.tableHeaderFormatButton.ShowImage = True
        '
        'Button24
        '
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.Label = "&KPI Header Row"
        Me.Button24.Name = "Button24"
        Me.Button24.ShowImage = True
        '
        'Separator49
        '
        Me.Separator49.Name = "Separator49"
        '
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Label = "&Check"
        Me.Button16.Name = "Button16"
        Me.Button16.ShowImage = True
        '
        'Separator9
        '
        Me.Separator9.Name = "Separator9"
        '
        'Separator10
        '
        Me.Separator10.Name = "Separator10"
        Me.Separator10.Title = "Renameable Formats"
        '
        'CustomFormat1Button
        '
        Me.CustomFormat1Button.Image = CType(resources.GetObject("CustomFormat1Button.Image"), System.Drawing.Image)
        Me.CustomFormat1Button.Label = "Custom Format &1"
        Me.CustomFormat1Button.Name = "CustomFormat1Button"
        Me.CustomFormat1Button.ShowImage = True
        '
        'CustomFormat2Button
        '
        Me.CustomFormat2Button.Image = CType(resources.GetObject("CustomFormat2Button.Image"), System.Drawing.Image)
        Me.CustomFormat2Button.Label = "Custom Format &2"
        Me.CustomFormat2Button.Name = "CustomFormat2Button"
        Me.CustomFormat2Button.ShowImage = True
        '
        'CustomFormat3Button
        '
        Me.CustomFormat3Button.Image = CType(resources.GetObject("CustomFormat3Button.Image"), System.Drawing.Image)
        Me.CustomFormat3Button.Label = "Custom Format &3"
        Me.CustomFormat3Button.Name = "CustomFormat3Button"
        Me.CustomFormat3Button.ShowImage = True
        '
        'CustomFormat4Button
        '
        Me.CustomFormat4Button.Image = CType(resources.GetObject("CustomFormat4Button.Image"), System.Drawing.Image)
        Me.CustomFormat4Button.Label = "Custom Format &4"
        Me.CustomFormat4Button.Name = "CustomFormat4Button"
        Me.CustomFormat4Button.ShowImage = True
        '
        'CustomFormat5Button
        '
        Me.CustomFormat5Button.Image = CType(resources.GetObject("CustomFormat5Button.Image"), System.Drawing.Image)
        Me.CustomFormat5Button.Label = "Custom Format &5"
        Me.CustomFormat5Button.Name = "CustomFormat5Button"
        Me.CustomFormat5Button.ShowImage = True
        '
        'Menu8
        '
        Me.Menu8.Image = CType(resources.GetObject("Menu8.Image"), System.Drawing.Image)
        Me.Menu8.Items.Add(Me.CustomFormat6Button)
        Me.Menu8.Items.Add(Me.CustomFormat7Button)
        Me.Menu8.Items.Add(Me.CustomFormat8Button)
        Me.Menu8.Items.Add(Me.CustomFormat9Button)
        Me.Menu8.Items.Add(Me.CustomFormat10Button)
        Me.Menu8.Items.Add(Me.CustomFormat11Button)
        Me.Menu8.Label = "&6: More"
        Me.Menu8.Name = "Menu8"
        Me.Menu8.ShowImage = True
        '
        'CustomFormat6Button
        '
        Me.CustomFormat6Button.Image = CType(resources.GetObject("CustomFormat6Button.Image"), System.Drawing.Image)
        Me.CustomFormat6Button.Label = "Custom Format &1"
        Me.CustomFormat6Button.Name = "CustomFormat6Button"
        Me.CustomFormat6Button.ShowImage = True
        '
        'CustomFormat7Button
        '
        Me.CustomFormat7Button.Image = CType(resources.GetObject("CustomFormat7Button.Image"), System.Drawing.Image)
        Me.CustomFormat7Button.Label = "Custom Format &2"
        Me.CustomFormat7Button.Name = "CustomFormat7Button"
        Me.CustomFormat7Button.ShowImage = True
        '
        'CustomFormat8Button
        '
        Me.CustomFormat8Button.Image = CType(resources.GetObject("CustomFormat8Button.Image"), System.Drawing.Image)
        Me.CustomFormat8Button.Label = "Custom Format &3"
        Me.CustomFormat8Button.Name = "CustomFormat8Button"
        Me.CustomFormat8Button.ShowImage = True
        '
        'CustomFormat9Button
        '
        Me.CustomFormat9Button.Image = CType(resources.GetObject("CustomFormat9Button.Image"), System.Drawing.Image)
        Me.CustomFormat9Button.Label = "Custom Format &4"
        Me.CustomFormat9Button.Name = "CustomFormat9Button"
        Me.CustomFormat9Button.ShowImage = True
        '
        'CustomFormat10Button
        '
        Me.CustomFormat10Button.Image = CType(resources.GetObject("CustomFormat10Button.Image"), System.Drawing.Image)
        Me.CustomFormat10Button.Label = "Custom Format &5"
        Me.CustomFormat10Button.Name = "CustomFormat10Button"
        Me.CustomFormat10Button.ShowImage = True
        '
        'CustomFormat11Button
        '
        Me.CustomFormat11Button.Image = CType(resources.GetObject("CustomFormat11Button.Image"), System.Drawing.Image)
        Me.CustomFormat11Button.Label = "Custom Format &6"
        Me.CustomFormat11Button.Name = "CustomFormat11Button"
        Me.CustomFormat11Button.ShowImage = True
        '
        'Separator11
        '
        Me.Separator11.Name = "Separator11"
        '
        'Separator29
        '
        Me.Separator29.Name = "Separator29"
        Me.Separator29.Title = "Cell Fill Colors"
        '
        'HighlightButton
        '
        Me.HighlightButton.Image = CType(resources.GetObject("HighlightButton.Image"), System.Drawing.Image)
        Me.HighlightButton.Label = "&Highlight"
        Me.HighlightButton.Name = "HighlightButton"
        Me.HighlightButton.ShowImage = True
        '
        'Highlight2Button
        '
        Me.Highlight2Button.Image = CType(resources.GetObject("Highlight2Button.Image"), System.Drawing.Image)
        Me.Highlight2Button.Label = "&Fill"
        Me.Highlight2Button.Name = "Highlight2Button"
        Me.Highlight2Button.ShowImage = True
        '
        'YellowButton
        '
        Me.YellowButton.Image = CType(resources.GetObject("YellowButton.Image"), System.Drawing.Image)
        Me.YellowButton.Label = "&Yellow"
        Me.YellowButton.Name = "YellowButton"
        Me.YellowButton.ShowImage = True
        '
        'GreenButton
        '
        Me.GreenButton.Image = CType(resources.GetObject("GreenButton.Image"), System.Drawing.Image)
        Me.GreenButton.Label = "&Green"
        Me.GreenButton.Name = "GreenButton"
        Me.GreenButton.ShowImage = True
        '
        'Separator14
        '
        Me.Separator14.Name = "Separator14"
        '
        'Separator30
        '
        Me.Separator30.Name = "Separator30"
        Me.Separator30.Title = "Relative Formats"
        '
        'AddHierarchyLevelButton
        '
        Me.AddHierarchyLevelButton.Image = CType(resources.GetObject("AddHierarchyLevelButton.Image"), System.Drawing.Image)
        Me.AddHierarchyLevelButton.Label = "&Add Hierarchy Level"
        Me.AddHierarchyLevelButton.Name = "AddHierarchyLevelButton"
        Me.AddHierarchyLevelButton.ShowImage = True
        '
        'RemoveHierarchyLevelButton
        '
        Me.RemoveHierarchyLevelButton.Image = CType(resources.GetObject("RemoveHierarchyLevelButton.Image"), System.Drawing.Image)
        Me.RemoveHierarchyLevelButton.Label = "&Remove Hierarchy Level"
        Me.RemoveHierarchyLevelButton.Name = "RemoveHierarchyLevelButton"
        Me.RemoveHierarchyLevelButton.ShowImage = True
        '
        'navigateButton
        '
        Me.navigateButton.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.navigateButton.Image = CType(resources.GetObject("navigateButton.Image"), System.Drawing.Image)
        Me.navigateButton.KeyTip = "F"
        Me.navigateButton.Label = "Explore Formula"
        Me.navigateButton.Name = "navigateButton"
        Me.navigateButton.ShowImage = True
        '
        'WorksheetBrowserButton
        '
        Me.WorksheetBrowserButton.Image = CType(resources.GetObject("WorksheetBrowserButton.Image"), System.Drawing.Image)
        Me.WorksheetBrowserButton.KeyTip = "W"
        Me.WorksheetBrowserButton.Label = "Sheets"
        Me.WorksheetBrowserButton.Name = "WorksheetBrowserButton"
        Me.WorksheetBrowserButton.ShowImage = True
        '
        'ObjectBrowserButton
        '
        Me.ObjectBrowserButton.Image = CType(resources.GetObject("ObjectBrowserButton.Image"), System.Drawing.Image)
        Me.ObjectBrowserButton.KeyTip = "B"
        Me.ObjectBrowserButton.Label = "Objects"
        Me.ObjectBrowserButton.Name = "ObjectBrowserButton"
        Me.ObjectBrowserButton.ShowImage = True
        '
        'jumpToLastCellButton
        '
        Me.jumpToLastCellButton.Image = CType(resources.GetObject("jumpToLastCellButton.Image"), System.Drawing.Image)
        Me.jumpToLastCellButton.KeyTip = "G"
        Me.jumpToLastCellButton.Label = "Back"
        Me.jumpToLastCellButton.Name = "jumpToLastCellButton"
        Me.jumpToLastCellButton.ShowImage = True
        '
        'subtotalFormulaButton
        '
        Me.subtotalFormulaButton.Description = "FF"
        Me.subtotalFormulaButton.Image = CType(resources.GetObject("subtotalFormulaButton.Image"), System.Drawing.Image)
        Me.subtotalFormulaButton.KeyTip = "4"
        Me.subtotalFormulaButton.Label = "Subtotal"
        Me.subtotalFormulaButton.Name = "subtotalFormulaButton"
        Me.subtotalFormulaButton.ScreenTip = "AA"
        Me.subtotalFormulaButton.ShowImage = True
        Me.subtotalFormulaButton.Tag = "XX"
        '
        'CreateSumFormulaButton
        '
        Me.CreateSumFormulaButton.Image = CType(resources.GetObject("CreateSumFormulaButton.Image"), System.Drawing.Image)
        Me.CreateSumFormulaButton.KeyTip = "S"
        Me.CreateSumFormulaButton.Label = "Sum"
        Me.CreateSumFormulaButton.Name = "CreateSumFormulaButton"
        Me.CreateSumFormulaButton.ShowImage = True
        '
        'Menu11
        '
        Me.Menu11.Image = CType(resources.GetObject("Menu11.Image"), System.Drawing.Image)
        Me.Menu11.Items.Add(Me.Separator42)
        Me.Menu11.Items.Add(Me.CreateSumIfsButton)
        Me.Menu11.Items.Add(Me.TransformSumIfsButton)
        Me.Menu11.Items.Add(Me.Separator36)
        Me.Menu11.Items.Add(Me.Separator43)
        Me.Menu11.Items.Add(Me.CreateIndexMatchButton)
        Me.Menu11.Items.Add(Me.TransformIndexMatchButton)
        Me.Menu11.Items.Add(Me.Separator5)
        Me.Menu11.Items.Add(Me.Separator44)
        Me.Menu11.Items.Add(Me.CreateIndirectButton)
        Me.Menu11.Items.Add(Me.RemoveIndirectButton)
        Me.Menu11.Items.Add(Me.Separator13)
        Me.Menu11.Items.Add(Me.Separator45)
        Me.Menu11.Items.Add(Me.ConvertSubToSumButton)
        Me.Menu11.Items.Add(Me.ConvertSumtoSubButton)
        Me.Menu11.KeyTip = "V"
        Me.Menu11.Label = "More"
        Me.Menu11.Name = "Menu11"
        Me.Menu11.ShowImage = True
        '
        'Separator42
        '
        Me.Separator42.Name = "Separator42"
        Me.Separator42.Title = "Aggregation"
        '
        'CreateSumIfsButton
        '
        Me.CreateSumIfsButton.Image = CType(resources.GetObject("CreateSumIfsButton.Image"), System.Drawing.Image)
        Me.CreateSumIfsButton.KeyTip = "RS"
        Me.CreateSumIfsButton.Label = "Create &SUMIFS Formula"
        Me.CreateSumIfsButton.Name = "CreateSumIfsButton"
        Me.CreateSumIfsButton.ScreenTip = "Create SUMIFS Formula"
        Me.CreateSumIfsButton.ShowImage = True
        Me.CreateSumIfsButton.SuperTip = "Add a sum-ifs formula based on a number of convenient input parameters."
        '
        'TransformSumIfsButton
        '
        Me.TransformSumIfsButton.Image = CType(resources.GetObject("TransformSumIfsButton.Image"), System.Drawing.Image)
        Me.TransformSumIfsButton.Label = "Con&vert SUMIFS to Cell Reference(s)"
        Me.TransformSumIfsButton.Name = "TransformSumIfsButton"
        Me.TransformSumIfsButton.ShowImage = True
        '
        'Separator36
        '
        Me.Separator36.Name = "Separator36"
        '
        'Separator43
        '
        Me.Separator43.Name = "Separator43"
        Me.Separator43.Title = "Lookup"
        '
        'CreateIndexMatchButton
        '
        Me.CreateIndexMatchButton.Image = CType(resources.GetObject("CreateIndexMatchButton.Image"), System.Drawing.Image)
        Me.CreateIndexMatchButton.KeyTip = "RI"
        Me.CreateIndexMatchButton.Label = "Create IN&DEX MATCH Formula"
        Me.CreateIndexMatchButton.Name = "CreateIndexMatchButton"
        Me.CreateIndexMatchButton.ShowImage = True
        '
        'TransformIndexMatchButton
        '
        Me.TransformIndexMatchButton.Image = CType(resources.GetObject("TransformIndexMatchButton.Image"), System.Drawing.Image)
        Me.TransformIndexMatchButton.Label = "Co&nvert INDEX MATCH to Cell Reference"
        Me.TransformIndexMatchButton.Name = "TransformIndexMatchButton"
        Me.TransformIndexMatchButton.ShowImage = True
        '
        'Separator5
        '
        Me.Separator5.Name = "Separator5"
        '
        'Separator44
        '
        Me.Separator44.Name = "Separator44"
        Me.Separator44.Title = "Indirect References"
        '
        'CreateIndirectButton
        '
        Me.CreateIndirectButton.Image = CType(resources.GetObject("CreateIndirectButton.Image"), System.Drawing.Image)
        Me.CreateIndirectButton.Label = "Create &Indirect Sheet Reference"
        Me.CreateIndirectButton.Name = "CreateIndirectButton"
        Me.CreateIndirectButton.ShowImage = True
        '
        'RemoveIndirectButton
        '
        Me.RemoveIndirectButton.Image = CType(resources.GetObject("RemoveIndirectButton.Image"), System.Drawing.Image)
        Me.RemoveIndirectButton.Label = "Convert and &Remove INDIRECT Functions"
        Me.RemoveIndirectButton.Name = "RemoveIndirectButton"
        Me.RemoveIndirectButton.ShowImage = True
        '
        'Separator13
        '
        Me.Separator13.Name = "Separator13"
        '
        'Separator45
        '
        Me.Separator45.Name = "Separator45"
        Me.Separator45.Title = "SUM/SUBTOTAL Conversions"
        '
        'ConvertSubToSumButton
        '
        Me.ConvertSubToSumButton.Image = CType(resources.GetObject("ConvertSubToSumButton.Image"), System.Drawing.Image)
        Me.ConvertSubToSumButton.Label = "Convert SUB&TOTAL Functions to SUM"
        Me.ConvertSubToSumButton.Name = "ConvertSubToSumButton"
        Me.ConvertSubToSumButton.ShowImage = True
        '
        'ConvertSumtoSubButton
        '
        Me.ConvertSumtoSubButton.Image = CType(resources.GetObject("ConvertSumtoSubButton.Image"), System.Drawing.Image)
        Me.ConvertSumtoSubButton.Label = "Convert S&UM Functions to SUBTOTAL"
        Me.ConvertSumtoSubButton.Name = "ConvertSumtoSubButton"
        Me.ConvertSumtoSubButton.ShowImage = True
        '
        'copySubtotalButton
        '
        Me.copySubtotalButton.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.copySubtotalButton.Image = CType(resources.GetObject("copySubtotalButton.Image"), System.Drawing.Image)
        Me.copySubtotalButton.KeyTip = "5"
        Me.copySubtotalButton.Label = "Copy Paste Σ"
        Me.copySubtotalButton.Name = "copySubtotalButton"
        Me.copySubtotalButton.ScreenTip = "Copy & Paste Subtotal Formulas"
        Me.copySubtotalButton.ShowImage = True
        '
        'Menu14
        '
        Me.Menu14.Image = CType(resources.GetObject("Menu14.Image"), System.Drawing.Image)
        Me.Menu14.Items.Add(Me.Separator34)
        Me.Menu14.Items.Add(Me.Symbol1Button)
        Me.Menu14.Items.Add(Me.Symbol2Button)
        Me.Menu14.Items.Add(Me.Symbol3Button)
        Me.Menu14.Items.Add(Me.Symbol4Button)
        Me.Menu14.Items.Add(Me.Symbol5Button)
        Me.Menu14.Items.Add(Me.Separator32)
        Me.Menu14.Items.Add(Me.Symbol8Button)
        Me.Menu14.Items.Add(Me.Symbol9Button)
        Me.Menu14.Items.Add(Me.Symbol10Button)
        Me.Menu14.Items.Add(Me.Symbol11Button)
        Me.Menu14.Items.Add(Me.Symbol12Button)
        Me.Menu14.Items.Add(Me.Separator53)
        Me.Menu14.Items.Add(Me.Menu9)
        Me.Menu14.KeyTip = "Y"
        Me.Menu14.Label = "Symbols"
        Me.Menu14.Name = "Menu14"
        Me.Menu14.ShowImage = True
        '
        'Separator34
        '
        Me.Separator34.Name = "Separator34"
        Me.Separator34.Title = "Letter Shortcuts"
        '
        'Symbol1Button
        '
        Me.Symbol1Button.Image = CType(resources.GetObject("Symbol1Button.Image"), System.Drawing.Image)
        Me.Symbol1Button.Label = "&1: Δ"
        Me.Symbol1Button.Name = "Symbol1Button"
        Me.Symbol1Button.ShowImage = True
        '
        'Symbol2Button
        '
        Me.Symbol2Button.Image = CType(resources.GetObject("Symbol2Button.Image"), System.Drawing.Image)
        Me.Symbol2Button.KeyTip = "2"
        Me.Symbol2Button.Label = "&2: Ø"
        Me.Symbol2Button.Name = "Symbol2Button"
        Me.Symbol2Button.ShowImage = True
        '
        'Symbol3Button
        '
        Me.Symbol3Button.Image = CType(resources.GetObject("Symbol3Button.Image"), System.Drawing.Image)
        Me.Symbol3Button.Label = "&3: #"
        Me.Symbol3Button.Name = "Symbol3Button"
        Me.Symbol3Button.ShowImage = True
        '
        'Symbol4Button
        '
        Me.Symbol4Button.Image = CType(resources.GetObject("Symbol4Button.Image"), System.Drawing.Image)
        Me.Symbol4Button.Label = "&4: €"
        Me.Symbol4Button.Name = "Symbol4Button"
        Me.Symbol4Button.ShowImage = True
        '
        'Symbol5Button
        '
        Me.Symbol5Button.Image = CType(resources.GetObject("Symbol5Button.Image"), System.Drawing.Image)
        Me.Symbol5Button.Label = "&5: @"
        Me.Symbol5Button.Name = "Symbol5Button"
        Me.Symbol5Button.ShowImage = True
        '
        'Separator32
        '
        Me.Separator32.Name = "Separator32"
        Me.Separator32.Title = "Number Shortcuts"
        '
        'Symbol8Button
        '
        Me.Symbol8Button.Image = CType(resources.GetObject("Symbol8Button.Image"), System.Drawing.Image)
        Me.Symbol8Button.Label = "&1: Δ"
        Me.Symbol8Button.Name = "Symbol8Button"
        Me.Symbol8Button.ShowImage = True
        '
        'Symbol9Button
        '
        Me.Symbol9Button.Image = CType(resources.GetObject("Symbol9Button.Image"), System.Drawing.Image)
        Me.Symbol9Button.Label = "&1: Δ"
        Me.Symbol9Button.Name = "Symbol9Button"
        Me.Symbol9Button.ShowImage = True
        '
        'Symbol10Button
        '
        Me.Symbol10Button.Image = CType(resources.GetObject("Symbol10Button.Image"), System.Drawing.Image)
        Me.Symbol10Button.Label = "&1: Δ"
        Me.Symbol10Button.Name = "Symbol10Button"
        Me.Symbol10Button.ShowImage = True
        '
        'Symbol11Button
        '
        Me.Symbol11Button.Image = CType(resources.GetObject("Symbol11Button.Image"), System.Drawing.Image)
        Me.Symbol11Button.Label = "&1: Δ"
        Me.Symbol11Button.Name = "Symbol11Button"
        Me.Symbol11Button.ShowImage = True
        '
        'Symbol12Button
        '
        Me.Symbol12Button.Image = CType(resources.GetObject("Symbol12Button.Image"), System.Drawing.Image)
        Me.Symbol12Button.Label = "&1: Δ"
        Me.Symbol12Button.Name = "Symbol12Button"
        Me.Symbol12Button.ShowImage = True
        '
        'Separator53
        '
        Me.Separator53.Name = "Separator53"
        '
        'Menu9
        '
        Me.Menu9.Image = CType(resources.GetObject("Menu9.Image"), System.Drawing.Image)
        Me.Menu9.Items.Add(Me.Symbol13Button)
        Me.Menu9.Items.Add(Me.Symbol14Button)
        Me.Menu9.Items.Add(Me.Symbol15Button)
        Me.Menu9.Items.Add(Me.Symbol16Button)
        Me.Menu9.Items.Add(Me.Symbol17Button)
        Me.Menu9.Label = "&6: More"
        Me.Menu9.Name = "Menu9"
        Me.Menu9.ShowImage = True
        '
        'Symbol13Button
        '
        Me.Symbol13Button.Image = CType(resources.GetObject("Symbol13Button.Image"), System.Drawing.Image)
        Me.Symbol13Button.Label = "&1: Δ"
        Me.Symbol13Button.Name = "Symbol13Button"
        Me.Symbol13Button.ShowImage = True
        '
        'Symbol14Button
        '
        Me.Symbol14Button.Image = CType(resources.GetObject("Symbol14Button.Image"), System.Drawing.Image)
        Me.Symbol14Button.Label = "&1: Δ"
        Me.Symbol14Button.Name = "Symbol14Button"
        Me.Symbol14Button.ShowImage = True
        '
        'Symbol15Button
        '
        Me.Symbol15Button.Image = CType(resources.GetObject("Symbol15Button.Image"), System.Drawing.Image)
        Me.Symbol15Button.Label = "&1: Δ"
        Me.Symbol15Button.Name = "Symbol15Button"
        Me.Symbol15Button.ShowImage = True
        '
        'Symbol16Button
        '
        Me.Symbol16Button.Image = CType(resources.GetObject("Symbol16Button.Image"), System.Drawing.Image)
        Me.Symbol16Button.Label = "&1: Δ"
        Me.Symbol16Button.Name = "Symbol16Button"
        Me.Symbol16Button.ShowImage = True
        '
        'Symbol17Button
        '
        Me.Symbol17Button.Image = CType(resources.GetObject("Symbol17Button.Image"), System.Drawing.Image)
        Me.Symbol17Button.Label = "&1: Δ"
        Me.Symbol17Button.Name = "Symbol17Button"
        Me.Symbol17Button.ShowImage = True
        '
        'AddSheetButton
        '
        Me.AddSheetButton.Image = CType(resources.GetObject("AddSheetButton.Image"), System.Drawing.Image)
        Me.AddSheetButton.KeyTip = "N"
        Me.AddSheetButton.Label = "New Sheet"
        Me.AddSheetButton.Name = "AddSheetButton"
        Me.AddSheetButton.ShowImage = True
        '
        'Menu4
        '
        Me.Menu4.Image = CType(resources.GetObject("Menu4.Image"), System.Drawing.Image)
        Me.Menu4.Items.Add(Me.Separator46)
        Me.Menu4.Items.Add(Me.sheetLinksButton)
        Me.Menu4.Items.Add(Me.Separator37)
        Me.Menu4.Items.Add(Me.SummarizeCellsButton)
        Me.Menu4.Items.Add(Me.Separator38)
        Me.Menu4.Items.Add(Me.Separator48)
        Me.Menu4.Items.Add(Me.sortRowsButton)
        Me.Menu4.Items.Add(Me.sortColumnsButton)
        Me.Menu4.Items.Add(Me.Separator39)
        Me.Menu4.Items.Add(Me.Separator50)
        Me.Menu4.Items.Add(Me.addSimilarItemsButton)
        Me.Menu4.Items.Add(Me.CompareColsButton)
        Me.Menu4.Items.Add(Me.Separator47)
        Me.Menu4.Items.Add(Me.cleanWBButton)
        Me.Menu4.Items.Add(Me.Button42)
        Me.Menu4.Items.Add(Me.Separator4)
        Me.Menu4.Items.Add(Me.precedentRangesButton)
        Me.Menu4.Items.Add(Me.dependentRangesButton)
        Me.Menu4.Items.Add(Me.Separator35)
        Me.Menu4.Items.Add(Me.sheetPrecedentsButton)
        Me.Menu4.Items.Add(Me.sheetDependentsButton)
        Me.Menu4.KeyTip = "K"
        Me.Menu4.Label = "More"
        Me.Menu4.Name = "Menu4"
        Me.Menu4.ShowImage = True
        '
        'Separator46
        '
        Me.Separator46.Name = "Separator46"
        Me.Separator46.Title = "Sheet Links"
        '
        'sheetLinksButton
        '
        Me.sheetLinksButton.Image = CType(resources.GetObject("sheetLinksButton.Image"), System.Drawing.Image)
        Me.sheetLinksButton.KeyTip = "L"
        Me.sheetLinksButton.Label = "Create References to Multip&le Sheets at Once"
        Me.sheetLinksButton.Name = "sheetLinksButton"
        Me.sheetLinksButton.ScreenTip = "Sheet Links"
        Me.sheetLinksButton.ShowImage = True
        Me.sheetLinksButton.SuperTip = "Navigate and link identical ranges across multiple sheets." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Multi-select th" & _
            "e worksheets to be added to the tool."
        '
        'Separator37
        '
        Me.Separator37.Name = "Separator37"
        Me.Separator37.Title = "Summarize"
        '
        'SummarizeCellsButton
        '
        Me.SummarizeCellsButton.Image = CType(resources.GetObject("SummarizeCellsButton.Image"), System.Drawing.Image)
        Me.SummarizeCellsButton.KeyTip = "X"
        Me.SummarizeCellsButton.Label = "Summarize Cells Based on Te&xt Content"
        Me.SummarizeCellsButton.Name = "SummarizeCellsButton"
        Me.SummarizeCellsButton.ShowImage = True
        '
        'Separator38
        '
        Me.Separator38.Name = "Separator38"
        '
        'Separator48
        '
        Me.Separator48.Name = "Separator48"
        Me.Separator48.Title = "Sort"
        '
        'sortRowsButton
        '
        Me.sortRowsButton.Image = CType(resources.GetObject("sortRowsButton.Image"), System.Drawing.Image)
        Me.sortRowsButton.Label = "Sort &Rows in Multi-Range Selections"
        Me.sortRowsButton.Name = "sortRowsButton"
        Me.sortRowsButton.ShowImage = True
        '
        'sortColumnsButton
        '
        Me.sortColumnsButton.Image = CType(resources.GetObject("sortColumnsButton.Image"), System.Drawing.Image)
        Me.sortColumnsButton.Label = "Sort &Columns in Multi-Range Selections"
        Me.sortColumnsButton.Name = "sortColumnsButton"
        Me.sortColumnsButton.ScreenTip = "Test"
        Me.sortColumnsButton.ShowImage = True
        Me.sortColumnsButton.SuperTip = "Test"
        '
        'Separator39
        '
        Me.Separator39.Name = "Separator39"
        '
        'Separator50
        '
        Me.Separator50.Name = "Separator50"
        Me.Separator50.Title = "Group and Compare"
        '
        'addSimilarItemsButton
        '
        Me.addSimilarItemsButton.Image = CType(resources.GetObject("addSimilarItemsButton.Image"), System.Drawing.Image)
        Me.addSimilarItemsButton.KeyTip = "6"
        Me.addSimilarItemsButton.Label = "&Group Similar Data like Hierarchy/Mapping"
        Me.addSimilarItemsButton.Name = "addSimilarItemsButton"
        Me.addSimilarItemsButton.ShowImage = True
        '
        'CompareColsButton
        '
        Me.CompareColsButton.Image = CType(resources.GetObject("CompareColsButton.Image"), System.Drawing.Image)
        Me.CompareColsButton.KeyTip = "M"
        Me.CompareColsButton.Label = "Co&mpare Columns and Insert Missing Items"
        Me.CompareColsButton.Name = "CompareColsButton"
        Me.CompareColsButton.ShowImage = True
        '
        'Separator47
        '
        Me.Separator47.Name = "Separator47"
        Me.Separator47.Title = "Workbook Hygiene"
        '
        'cleanWBButton
        '
        Me.cleanWBButton.Image = CType(resources.GetObject("cleanWBButton.Image"), System.Drawing.Image)
        Me.cleanWBButton.Label = "Clean &Workbook (Select A1, Collapse Groups, Zoom)"
        Me.cleanWBButton.Name = "cleanWBButton"
        Me.cleanWBButton.ShowImage = True
        '
        'Button42
        '
        Me.Button42.Image = CType(resources.GetObject("Button42.Image"), System.Drawing.Image)
        Me.Button42.Label = "&Options to Remove or Unhide Defined Names"
        Me.Button42.Name = "Button42"
        Me.Button42.ShowImage = True
        '
        'Separator4
        '
        Me.Separator4.Name = "Separator4"
        Me.Separator4.Title = "Range and Sheet Dependencies"
        '
        'precedentRangesButton
        '
        Me.precedentRangesButton.Image = CType(resources.GetObject("precedentRangesButton.Image"), System.Drawing.Image)
        Me.precedentRangesButton.Label = "List Ranges Referenced in Selected Range (&Precedents)"
        Me.precedentRangesButton.Name = "precedentRangesButton"
        Me.precedentRangesButton.ShowImage = True
        '
        'dependentRangesButton
        '
        Me.dependentRangesButton.Image = CType(resources.GetObject("dependentRangesButton.Image"), System.Drawing.Image)
        Me.dependentRangesButton.Label = "List Ranges Referencing Selected Range (&Dependents)"
        Me.dependentRangesButton.Name = "dependentRangesButton"
        Me.dependentRangesButton.ShowImage = True
        '
        'Separator35
        '
        Me.Separator35.Name = "Separator35"
        '
        'sheetPrecedentsButton
        '
        Me.sheetPrecedentsButton.Image = CType(resources.GetObject("sheetPrecedentsButton.Image"), System.Drawing.Image)
        Me.sheetPrecedentsButton.Label = "L&ist Sheets Referenced in Selected Sheet"
        Me.sheetPrecedentsButton.Name = "sheetPrecedentsButton"
        Me.sheetPrecedentsButton.ShowImage = True
        '
        'sheetDependentsButton
        '
        Me.sheetDependentsButton.Image = CType(resources.GetObject("sheetDependentsButton.Image"), System.Drawing.Image)
        Me.sheetDependentsButton.Label = "List Sheets, Charts && &Hyperlinks Referencing Selected Sheet"
        Me.sheetDependentsButton.Name = "sheetDependentsButton"
        Me.sheetDependentsButton.ShowImage = True
        '
        'TempSelectButton
        '
        Me.TempSelectButton.Image = CType(resources.GetObject("TempSelectButton.Image"), System.Drawing.Image)
        Me.TempSelectButton.KeyTip = "A"
        Me.TempSelectButton.Label = "Sel. Memory"
        Me.TempSelectButton.Name = "TempSelectButton"
        Me.TempSelectButton.ScreenTip = "Selection Memory"
        Me.TempSelectButton.ShowImage = True
        Me.TempSelectButton.SuperTip = "Temporarily save excel cell references and use these as bookmarks to quickly navi" & _
            "gate through."
        '
        'SelectButton
        '
        Me.SelectButton.Image = CType(resources.GetObject("SelectButton.Image"), System.Drawing.Image)
        Me.SelectButton.KeyTip = "E"
        Me.SelectButton.Label = "Super Select"
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.ShowImage = True
        '
        'ModifySelectButton
        '
        Me.ModifySelectButton.Image = CType(resources.GetObject("ModifySelectButton.Image"), System.Drawing.Image)
        Me.ModifySelectButton.KeyTip = "D"
        Me.ModifySelectButton.Label = "Modify Select"
        Me.ModifySelectButton.Name = "ModifySelectButton"
        Me.ModifySelectButton.ShowImage = True
        '
        'CopyAndPasteButton
        '
        Me.CopyAndPasteButton.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.CopyAndPasteButton.Image = CType(resources.GetObject("CopyAndPasteButton.Image"), System.Drawing.Image)
        Me.CopyAndPasteButton.KeyTip = "C"
        Me.CopyAndPasteButton.Label = "Copy && Paste"
        Me.CopyAndPasteButton.Name = "CopyAndPasteButton"
        Me.CopyAndPasteButton.ScreenTip = "Copy && Paste"
        Me.CopyAndPasteButton.ShowImage = True
        Me.CopyAndPasteButton.SuperTip = "Extends Excel's native copy and paste capabilities, especially in the context of " & _
            "multiple range selections and transposing data."
        '
        'convertPivotButton
        '
        Me.convertPivotButton.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.convertPivotButton.Image = CType(resources.GetObject("convertPivotButton.Image"), System.Drawing.Image)
        Me.convertPivotButton.KeyTip = "P"
        Me.convertPivotButton.Label = "Convert PivotTable"
        Me.convertPivotButton.Name = "convertPivotButton"
        Me.convertPivotButton.ShowImage = True
        '
        'Menu13
        '
        Me.Menu13.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Menu13.Image = CType(resources.GetObject("Menu13.Image"), System.Drawing.Image)
        Me.Menu13.Items.Add(Me.applyFormatsToPivotTableButton)
        Me.Menu13.Items.Add(Me.Separator41)
        Me.Menu13.Items.Add(Me.RemoveDataModelButton)
        Me.Menu13.Items.Add(Me.Separator40)
        Me.Menu13.Items.Add(Me.Menu12)
        Me.Menu13.KeyTip = "I"
        Me.Menu13.Label = "Extract, Cubes && More"
        Me.Menu13.Name = "Menu13"
        Me.Menu13.ShowImage = True
        '
        'applyFormatsToPivotTableButton
        '
        Me.applyFormatsToPivotTableButton.Image = CType(resources.GetObject("applyFormatsToPivotTableButton.Image"), System.Drawing.Image)
        Me.applyFormatsToPivotTableButton.KeyTip = "J"
        Me.applyFormatsToPivotTableButton.Label = "&Format PivotTable (Design/Layout Properties)"
        Me.applyFormatsToPivotTableButton.Name = "applyFormatsToPivotTableButton"
        Me.applyFormatsToPivotTableButton.ShowImage = True
        '
        'Separator41
        '
        Me.Separator41.Name = "Separator41"
        '
        'RemoveDataModelButton
        '
        Me.RemoveDataModelButton.Image = CType(resources.GetObject("RemoveDataModelButton.Image"), System.Drawing.Image)
        Me.RemoveDataModelButton.Label = "&Extract Sheets Without Data Model"
        Me.RemoveDataModelButton.Name = "RemoveDataModelButton"
        Me.RemoveDataModelButton.ShowImage = True
        '
        'Separator40
        '
        Me.Separator40.Name = "Separator40"
        '
        'Menu12
        '
        Me.Menu12.Image = CType(resources.GetObject("Menu12.Image"), System.Drawing.Image)
        Me.Menu12.Items.Add(Me.Button1)
        Me.Menu12.Items.Add(Me.Separator31)
        Me.Menu12.Items.Add(Me.ReplaceCubeCritWithRef)
        Me.Menu12.Items.Add(Me.ReplaceRefCubeWithCrit)
        Me.Menu12.Items.Add(Me.Separator7)
        Me.Menu12.Items.Add(Me.SplitNestedCube)
        Me.Menu12.Items.Add(Me.Separator52)
        Me.Menu12.Items.Add(Me.WrapCubeAroundN)
        Me.Menu12.Label = "&Cube Formulas"
        Me.Menu12.Name = "Menu12"
        Me.Menu12.ShowImage = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Label = "&Convert Cube Formulas to Values"
        Me.Button1.Name = "Button1"
        Me.Button1.ShowImage = True
        '
        'Separator31
        '
        Me.Separator31.Name = "Separator31"
        '
        'ReplaceCubeCritWithRef
        '
        Me.ReplaceCubeCritWithRef.Image = CType(resources.GetObject("ReplaceCubeCritWithRef.Image"), System.Drawing.Image)
        Me.ReplaceCubeCritWithRef.Label = "&Replace Criteria in CUBEMEMBER with Cell Reference"
        Me.ReplaceCubeCritWithRef.Name = "ReplaceCubeCritWithRef"
        Me.ReplaceCubeCritWithRef.ShowImage = True
        '
        'ReplaceRefCubeWithCrit
        '
        Me.ReplaceRefCubeWithCrit.Image = CType(resources.GetObject("ReplaceRefCubeWithCrit.Image"), System.Drawing.Image)
        Me.ReplaceRefCubeWithCrit.Label = "R&eplace Cell Reference in CUBEMEMBER with Criteria"
        Me.ReplaceRefCubeWithCrit.Name = "ReplaceRefCubeWithCrit"
        Me.ReplaceRefCubeWithCrit.ShowImage = True
        '
        'Separator7
        '
        Me.Separator7.Name = "Separator7"
        '
        'SplitNestedCube
        '
        Me.SplitNestedCube.Image = CType(resources.GetObject("SplitNestedCube.Image"), System.Drawing.Image)
        Me.SplitNestedCube.Label = "&Split Nested CUBEMEMBER Functions Across Multiple Cells"
        Me.SplitNestedCube.Name = "SplitNestedCube"
        Me.SplitNestedCube.ShowImage = True
        '
        'Separator52
        '
        Me.Separator52.Name = "Separator52"
        '
        'WrapCubeAroundN
        '
        Me.WrapCubeAroundN.Image = CType(resources.GetObject("WrapCubeAroundN.Image"), System.Drawing.Image)
        Me.WrapCubeAroundN.Label = "Wrap &N Function around CUBEVALUE Functions"
        Me.WrapCubeAroundN.Name = "WrapCubeAroundN"
        Me.WrapCubeAroundN.ShowImage = True
        '
        'Menu10
        '
        Me.Menu10.Image = CType(resources.GetObject("Menu10.Image"), System.Drawing.Image)
        Me.Menu10.Items.Add(Me.Separator51)
        Me.Menu10.Items.Add(Me.CustomChartFormat1Button)
        Me.Menu10.Items.Add(Me.CustomChartFormat2Button)
        Me.Menu10.Items.Add(Me.CustomChartFormat3Button)
        Me.Menu10.Items.Add(Me.CustomChartFormat4Button)
        Me.Menu10.Items.Add(Me.CustomChartFormat5Button)
        Me.Menu10.Items.Add(Me.Separator12)
        Me.Menu10.Items.Add(Me.chartColorPainterButton)
        Me.Menu10.KeyTip = "Q1"
        Me.Menu10.Label = "Format"
        Me.Menu10.Name = "Menu10"
        Me.Menu10.ShowImage = True
        '
        'Separator51
        '
        Me.Separator51.Name = "Separator51"
        Me.Separator51.Title = "Chart Formats"
        '
        'CustomChartFormat1Button
        '
        Me.CustomChartFormat1Button.Image = CType(resources.GetObject("CustomChartFormat1Button.Image"), System.Drawing.Image)
        Me.CustomChartFormat1Button.Label = "Custom Chart Format &1"
        Me.CustomChartFormat1Button.Name = "CustomChartFormat1Button"
        Me.CustomChartFormat1Button.ShowImage = True
        '
        'CustomChartFormat2Button
        '
        Me.CustomChartFormat2Button.Image = CType(resources.GetObject("CustomChartFormat2Button.Image"), System.Drawing.Image)
        Me.CustomChartFormat2Button.Label = "Custom Chart Format &2"
        Me.CustomChartFormat2Button.Name = "CustomChartFormat2Button"
        Me.CustomChartFormat2Button.ShowImage = True
        '
        'CustomChartFormat3Button
        '
        Me.CustomChartFormat3Button.Image = CType(resources.GetObject("CustomChartFormat3Button.Image"), System.Drawing.Image)
        Me.CustomChartFormat3Button.Label = "Custom Chart Format &3"
        Me.CustomChartFormat3Button.Name = "CustomChartFormat3Button"
        Me.CustomChartFormat3Button.ShowImage = True
        '
        'CustomChartFormat4Button
        '
        Me.CustomChartFormat4Button.Image = CType(resources.GetObject("CustomChartFormat4Button.Image"), System.Drawing.Image)
        Me.CustomChartFormat4Button.Label = "Custom Chart Format &4"
        Me.CustomChartFormat4Button.Name = "CustomChartFormat4Button"
        Me.CustomChartFormat4Button.ShowImage = True
        '
        'CustomChartFormat5Button
        '
        Me.CustomChartFormat5Button.Image = CType(resources.GetObject("CustomChartFormat5Button.Image"), System.Drawing.Image)
        Me.CustomChartFormat5Button.Label = "Custom Chart Format &5"
        Me.CustomChartFormat5Button.Name = "CustomChartFormat5Button"
        Me.CustomChartFormat5Button.ShowImage = True
        '
        'Separator12
        '
        Me.Separator12.Name = "Separator12"
        '
        'chartColorPainterButton
        '
        Me.chartColorPainterButton.Image = CType(resources.GetObject("chartColorPainterButton.Image"), System.Drawing.Image)
        Me.chartColorPainterButton.KeyTip = "Q3"
        Me.chartColorPainterButton.Label = "&Copy Colors"
        Me.chartColorPainterButton.Name = "chartColorPainterButton"
        Me.chartColorPainterButton.ShowImage = True
        '
        'chartNavigationButton
        '
        Me.chartNavigationButton.Image = CType(resources.GetObject("chartNavigationButton.Image"), System.Drawing.Image)
        Me.chartNavigationButton.KeyTip = "Q2"
        Me.chartNavigationButton.Label = "Explore"
        Me.chartNavigationButton.Name = "chartNavigationButton"
        Me.chartNavigationButton.ShowImage = True
        '
        'Menu15
        '
        Me.Menu15.Image = CType(resources.GetObject("Menu15.Image"), System.Drawing.Image)
        Me.Menu15.Items.Add(Me.createBridgeChartButton)
        Me.Menu15.KeyTip = "Q3"
        Me.Menu15.Label = "Create"
        Me.Menu15.Name = "Menu15"
        Me.Menu15.ShowImage = True
        '
        'createBridgeChartButton
        '
        Me.createBridgeChartButton.Image = CType(resources.GetObject("createBridgeChartButton.Image"), System.Drawing.Image)
        Me.createBridgeChartButton.Label = "&Bridge / Waterfall chart"
        Me.createBridgeChartButton.Name = "createBridgeChartButton"
        Me.createBridgeChartButton.ShowImage = True
        '
        'formatSettingsButton
        '
        Me.formatSettingsButton.Image = CType(resources.GetObject("formatSettingsButton.Image"), System.Drawing.Image)
        Me.formatSettingsButton.KeyTip = "7"
        Me.formatSettingsButton.Label = "Settings"
        Me.formatSettingsButton.Name = "formatSettingsButton"
        Me.formatSettingsButton.ShowImage = True
        '
        'guidanceButton
        '
        Me.guidanceButton.Image = CType(resources.GetObject("guidanceButton.Image"), System.Drawing.Image)
        Me.guidanceButton.KeyTip = "8"
        Me.guidanceButton.Label = "Guidance"
        Me.guidanceButton.Name = "guidanceButton"
        Me.guidanceButton.ShowImage = True
        '
        'licenseButton
        '
        Me.licenseButton.Image = CType(resources.GetObject("licenseButton.Image"), System.Drawing.Image)
        Me.licenseButton.KeyTip = "9"
        Me.licenseButton.Label = "License"
        Me.licenseButton.Name = "licenseButton"
        Me.licenseButton.ShowImage = True
        '
        'Ribbon1
        '
        Me.Name = "Ribbon1"
        Me.RibbonType = "Microsoft.Excel.Workbook"
        Me.Tabs.Add(Me.Tab1)
        Me.Tabs.Add(Me.Tab2)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.Tab2.ResumeLayout(False)
        Me.Tab2.PerformLayout()
        Me.Group4.ResumeLayout(False)
        Me.Group4.PerformLayout()
        Me.Group9.ResumeLayout(False)
        Me.Group9.PerformLayout()
        Me.Group3.ResumeLayout(False)
        Me.Group3.PerformLayout()
        Me.Group5.ResumeLayout(False)
        Me.Group5.PerformLayout()
        Me.Group10.ResumeLayout(False)
        Me.Group10.PerformLayout()
        Me.Group1.ResumeLayout(False)
        Me.Group1.PerformLayout()
        Me.Group6.ResumeLayout(False)
        Me.Group6.PerformLayout()
        Me.Group8.ResumeLayout(False)
        Me.Group8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
