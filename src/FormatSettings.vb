' Declares the state of a Windows Forms dialog: private working values (a previous name, font
' size, indexes, a chart format object, the active chart element, a gridlines flag), two
' control-keyed dictionaries for tooltips and their text, and Friend WithEvents references to its
' buttons, check boxes, combo boxes, text box, numeric box and layout panels. Because those
' controls are declared WithEvents, any method of this class with a Handles clause naming one is
' attached to that control's events whenever the field is assigned. The DesignerGenerated
' attribute marks the class for the Windows Forms designer.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormatSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level Dim makes these fields Private, and they start at their defaults: Nothing for
    ''' references, 0 for numbers, False for Boolean.
    ''' </summary>
    Dim prevName As String
    Dim fontSize As Double
    Dim prevIdx As Integer
    Dim myChart As CustomChartFormat
    Dim activeElement As ChartElementType
    Dim GridLines As Boolean
    ''' <summary>
    ''' Starts at 0, which is also a valid ComboBox index, not the -1 ComboBox uses for no
    ''' selection.
    ''' </summary>
    Dim selIndxPriorNS As Integer
    ''' <summary>
    ''' Both dictionaries are keyed by Control, so a control can have a ToolTip in one and its text
    ''' in the other; either may lack an entry the other has.
    ''' </summary>
    Private controlTooltips As Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As Dictionary(Of Control, String)
    Private tooltipsVisible As Boolean
    Private toolTip As ToolTip
    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls, and WithEvents re-binds
    ''' Handles clauses when a field is reassigned.
    ''' </summary>
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents Button3 As Button
    Friend WithEvents RenameCustomChartFormat As Button
    Friend WithEvents Panel27 As Panel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TableLayoutPanel17 As TableLayoutPanel
    Friend WithEvents SymbolsCB As ComboBox
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents FontBoldChkNS As CheckBox
    Friend WithEvents FontBoldYesNS As CheckBox
    Friend WithEvents FontItalicYesNS As CheckBox
    Friend WithEvents FontItalicChkNS As CheckBox
    Friend WithEvents Panel_ChartPropertiesExclGridlines As Panel
    Friend WithEvents SymbolsSaveButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    ''' <summary>
    ''' IContainer is IDisposable, so components added to it can be released together by disposing
    ''' the container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents HAChkNS As CheckBox
    Friend WithEvents HANSCB As ComboBox
    Friend WithEvents VAChkNS As CheckBox
    Friend WithEvents VANSCB As ComboBox
    Friend WithEvents Panel54 As Panel
    Friend WithEvents TableLayoutPanel56 As TableLayoutPanel
    Friend WithEvents NumberFormatChkNS As CheckBox
    Friend WithEvents NumberFormatNSTB As TextBox
    Friend WithEvents Label61 As Label
    Friend WithEvents RowHeightNSNB As NumericUpDown
    Friend WithEvents RowHeightChkNS As CheckBox
    Friend WithEvents GridlinesNSYes As CheckBox
    Friend WithEvents Panel13 As Panel
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents Panel15 As Panel
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents Panel29 As Panel
    Friend WithEvents TableLayoutPanel14 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel34 As TableLayoutPanel
    Friend WithEvents NewSheetCB As ComboBox
    Friend WithEvents Panel30 As Panel
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents Panel34 As Panel
    Friend WithEvents TableLayoutPanel35 As TableLayoutPanel
    Friend WithEvents Panel35 As Panel
    Friend WithEvents TableLayoutPanel36 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel38 As TableLayoutPanel
    Friend WithEvents SaveNSFormats As Button
    Friend WithEvents Panel36 As Panel
    Friend WithEvents TableLayoutPanel45 As TableLayoutPanel
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents cancel_Button As Button
    Friend WithEvents GoToWSButton As Button
    Friend WithEvents ExplainButton As Button
    Friend WithEvents Label64 As Label
    Friend WithEvents Panel8 As Panel
    Friend WithEvents ApplyChangesChartsFill As CheckBox
    Friend WithEvents Panel37 As Panel
    Friend WithEvents ApplyChangesChartsOutline As CheckBox
    Friend WithEvents Panel38 As Panel
    Friend WithEvents ApplyChangesChartsMajorGrid As CheckBox
    Friend WithEvents Panel40 As Panel
    Friend WithEvents ApplyChangesChartsMinorGrid As CheckBox
    Friend WithEvents ApplyChangesChartsElement As CheckBox
    Friend WithEvents showHiddenDataChart As CheckBox
    Friend WithEvents hiddenDataChk As CheckBox
    Friend WithEvents ShowShortcutsButton As Button
    Friend WithEvents AlignOrientVerticalYes As CheckBox
    Friend WithEvents AlignOrientVChk As CheckBox
    Friend WithEvents Button1 As Button
    ''' <summary>
    ''' Nothing until assigned, so code must set it before reading any of its members.
    ''' </summary>
    Dim newNS As _9ZZ_CustomSettings

End Class
