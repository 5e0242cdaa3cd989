' Declares the fields and lifetime plumbing of a Windows Forms user control that works against an
' Excel workbook and can ask its host to close it. The controls declared WithEvents are the option
' groups, checkboxes, numeric boxes, combo boxes and buttons for every-Nth row and column picks,
' colours, indentation, sizes and closing. Workbook, application and range references are kept at
' class level so every handler of the control shares them. A tooltip map, a progress form, a
' stopwatch and a timer are held alongside.
Imports System.Deployment.Application
Imports System.Diagnostics.Eventing.Reader
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Xml.XPath
Imports Office = Microsoft.Office.Core
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SuperSelect
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class dispose run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone; components stays Nothing when nothing registered a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events with Handles clauses; each field is
    ''' Nothing until the form is initialized.
    ''' </summary>
    Friend WithEvents colWidthNB As NumericUpDown
    Friend WithEvents everyNPanel As Panel
    Friend WithEvents everyNGB As GroupBox
    Friend WithEvents EveryNTLP As TableLayoutPanel
    Friend WithEvents colNTLP As TableLayoutPanel
    Friend WithEvents colNNB As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents ColNChk As CheckBox
    Friend WithEvents rowNTLP As TableLayoutPanel
    Friend WithEvents RowNNB As NumericUpDown
    Friend WithEvents Label12 As Label
    Friend WithEvents RowNChk As CheckBox
    Friend WithEvents everyNButton As Button
    Friend WithEvents miscGB As GroupBox
    Friend WithEvents Misc_TLP As TableLayoutPanel
    Friend WithEvents FontColorChk As CheckBox
    Friend WithEvents MiscButton As Button
    Friend WithEvents indentationChk As CheckBox
    Friend WithEvents cellColorChk As CheckBox
    Friend WithEvents cellColorFCButton As Button
    Friend WithEvents indentationFCButton As Button
    Friend WithEvents cellColorTLP As TableLayoutPanel
    Friend WithEvents cellColorCB As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents fontColorTLP As TableLayoutPanel
    Friend WithEvents fontColorCB As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents indentationTLP As TableLayoutPanel
    Friend WithEvents Label11 As Label
    Friend WithEvents indentationNB As NumericUpDown
    Friend WithEvents miscPanel As Panel
    Friend WithEvents colWidthTLP As TableLayoutPanel
    Friend WithEvents Label16 As Label
    Friend WithEvents colWidthRuleCB As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents rowHeightTLP As TableLayoutPanel
    Friend WithEvents Label13 As Label
    Friend WithEvents rowHeightRuleCB As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents fontColorFCButton As Button
    Friend WithEvents updateFromSelectionButton As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents searchValueFCButton As Button
    Friend WithEvents Panel12 As Panel
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents CloseButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents ExplainButton As Button
    Friend WithEvents GoToWSButton As Button
    Friend WithEvents Panel13 As Panel
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents ShowShortcutsButton As Button

    ''' <summary>
    ''' Public, so code outside the control can assign the workbook; it starts as Nothing and must
    ''' be checked before use.
    ''' </summary>
    Public aWB As Excel.Workbook = Nothing
    Private furtherOptions As Boolean = False
    Private textOptions As Boolean = True
    Private isLoaded As Boolean = False
    Private otherSearchBool As Boolean = True


    ''' <summary>
    ''' Dim at class level is Private, so these Excel references are shared only inside this class.
    ''' </summary>
    Dim aApp As Excel.Application = Nothing
    Dim iRng As Excel.Range = Nothing


    ''' <summary>
    ''' Created at declaration, so the list is never Nothing and can be added to at once.
    ''' </summary>
    Private rangeAddressList As List(Of String) = New List(Of String)
#Region "Close Event"
    ''' <summary>
    ''' Implementing the interface event lets a holder typed as Ribbon1.ICloseRequestable subscribe
    ''' without knowing this class.
    ''' </summary>
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose
#End Region
    Private progressFormClassLevel As ProgressForm
    Private stopwatchClassLevel As Stopwatch

#Region "Super Select Tooltips"
    ''' <summary>
    ''' Both maps are keyed by control reference, so a control holds at most one ToolTip and one
    ''' text entry.
    ''' </summary>
    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As New Dictionary(Of Control, String)
    Private tooltipsVisible As Boolean = False


    Private toolTip As New ToolTip()


#End Region

    ''' <summary>
    ''' Interval is in milliseconds, so 15000 gives a Tick every 15 seconds once started; a Windows
    ''' Forms timer stays idle until enabled.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}

    ''' <summary>
    ''' The designer-made InitializeComponent creates the controls, so any use of them must come
    ''' after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
