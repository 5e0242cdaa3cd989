' Declares the designer half of a Windows Forms user control that hosts Excel pivot-table
' conversion options. Its list views, combo boxes, check boxes and buttons are WithEvents fields,
' so handler methods can attach with Handles clauses. The control implements
' Ribbon1.ICloseRequestable and exposes a RequestClose event to whatever hosts it. Excel interop
' references, option flags and counters are instance fields, so every method of the partial class
' can share them. Construction runs InitializeComponent, and Dispose releases the designer
' component container before disposing the base control.
Imports Microsoft.Office.Interop

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ConvertPivot
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ListView1 As ListView
    Friend WithEvents verticalCB As ComboBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ListView2 As ListView
    Friend WithEvents Label4 As Label
    Friend WithEvents horizontalCB As ComboBox
    Friend WithEvents mappingChk As CheckBox
    Friend WithEvents hierarchyChk As CheckBox
    Friend WithEvents colChk As CheckBox
    Friend WithEvents sumChk As CheckBox
    Friend WithEvents idChk As CheckBox
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents hGrandTotalChk As CheckBox
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents convertButton As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents refreshButton As Button
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents ClosePanel As Panel
    Friend WithEvents CloseTLP As TableLayoutPanel
    Friend WithEvents CloseButton As Button
    Friend WithEvents GoToWSButton As Button
    Friend WithEvents ExplainButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel8 As Panel
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents copyRngTLP As TableLayoutPanel
    Friend WithEvents Button1 As Button
    Friend WithEvents CopRngTextBox As TextBox
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
    Friend WithEvents ShowShortcutsButton As Button
    Friend WithEvents conversionApproachCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    ''' <summary>
    ''' Declared through the Implements clause, so a caller holding the control only as
    ''' Ribbon1.ICloseRequestable can subscribe without knowing the concrete type.
    ''' </summary>
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose
    ''' <summary>
    ''' Public, unlike the other Excel references, so code outside the control can set or read the
    ''' workbook directly.
    ''' </summary>
    Public aWB As Excel.Workbook = Nothing
    Private listViewResizer As Z111_ListViewResizer(Of ListView)
    Private listViewResizer2 As Z111_ListViewResizer(Of ListView)

    ''' <summary>
    ''' These interop references start as Nothing, so code that reads them must assign them first or
    ''' check for Nothing.
    ''' </summary>
    Dim aApp As Excel.Application = Nothing
    Dim aWS As Excel.Worksheet = Nothing
    Dim iWS As Excel.Worksheet = Nothing
    Dim pt As Excel.PivotTable = Nothing
    Dim orgPt As Excel.PivotTable = Nothing
    Dim IsOlap As Boolean = False
    Dim ReadableHierBool As Boolean = False
    Dim vSubtotalLevel As Integer = 1
    Dim hSubtotalLevel As Integer = 0
    Dim IDColumn As Integer = 0
    Dim IsLoaded As Boolean = False
    Dim subtotalFormulas As Integer = 1
    Dim horizontalHierarchy As Integer = 0
    Dim colGrandTotal As Integer = 0
    Dim fullMappingBool As Boolean = False
    ''' <summary>
    ''' These lists have no initializer and stay Nothing until assigned, so calling Add on them
    ''' before that raises a NullReferenceException.
    ''' </summary>
    Dim RowFieldList As List(Of String)
    Dim ColFieldList As List(Of String)
    Dim OriginalRowIndexList As List(Of Integer)
    Dim OriginalColumnIndexList As List(Of Integer)
    Dim measureSource As String = ""
    Dim notAllowedMeasure As Boolean = False
    Dim pivotCase As Integer = 0
    Dim normal As Boolean = True
    Dim valPos As Integer = -1
    Dim connectionType As String = ""
    Dim dataFieldOrientation As String = ""
    Dim dataFieldPosition As String = ""
    Dim dataFieldCt As Integer = 0
    Dim rowFieldCt As Integer = 0
    Dim colFieldCt As Integer = 0


    Dim progressForm As ProgressForm
    Dim loopCt As Integer = 0
    Dim totalNumber As Integer = 100
    Dim stopwatch As Diagnostics.Stopwatch

    ' Flag to prevent multiple resizing operations
    Dim resizingInProgress As Boolean = False

    Private indexToSubtotalLevel As New Dictionary(Of Integer, Integer)

    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As New Dictionary(Of Control, String)
    Private tooltipsVisible As Boolean = False

    Private toolTip As New ToolTip
    ''' <summary>
    ''' Interval is in milliseconds, so 15000 gives a 15-second period once the timer is started.
    ''' WithEvents lets a handler attach with a Handles clause.
    ''' </summary>
    Private WithEvents disposeTimer As Timer = New Timer() With {.Interval = 15000}

    Dim SUMIFSBool As Boolean = False
    Dim valuesBool As Boolean = False
    Dim getPivotBool As Boolean = False

    ''' <summary>
    ''' InitializeComponent creates and lays out the designer-declared controls, so any code that
    ''' touches those fields belongs after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base UserControl is disposed even if releasing the
        ' component container throws.
        Try
            ' When disposing is False, on the finalizer path, the managed components are left
            ' alone because they may already have been finalized.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
