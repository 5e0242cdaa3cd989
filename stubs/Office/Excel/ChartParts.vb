' Part of the Excel stand-in: the parts of a chart (titles, legend, axes, tick labels, gridlines,
' chart and plot area, data labels, points) and their formats, as plain objects that keep what
' the add-in sets. A part's text and font live in its Format.TextFrame2, which Font and Text share.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>An OLE BGR colour with the theme settings Excel keeps beside it.</summary>
    Public Class ColorFormat
        ''' <summary>
        ''' Only RGB is kept here, whereas Excel's ColorFormat also has theme members such as
        ''' ObjectThemeColor, TintAndShade and Brightness, so code that reads or sets them has
        ''' nothing to reach on this class.
        ''' </summary>
        Public Property RGB As Integer
    End Class

    ''' <summary>Format of a chart part: fill, line and text frame.</summary>
    Public Class ChartFormat
        Public ReadOnly Property Fill As New FillFormat()
        Public ReadOnly Property Line As New LineFormat()
        Public ReadOnly Property TextFrame2 As New TextFrame2(New Font2())
    End Class

    ''' <summary>The Font face of a chart part's text, over the Font2 of its text frame.</summary>
    Public Class ChartFont
        Private ReadOnly _f As Font2
        Friend Sub New(f As Font2)
            _f = f
        End Sub
        Public Property Name As Object
            Get
                Return _f.Name
            End Get
            Set(value As Object)
                _f.Name = CStr(value)
            End Set
        End Property
        Public Property Size As Object
            Get
                Return _f.Size
            End Get
            Set(value As Object)
                _f.Size = CSng(value)
            End Set
        End Property
        Public Property Bold As Object
            Get
                Return _f.Bold <> MsoTriState.msoFalse
            End Get
            Set(value As Object)
                _f.Bold = If(CBool(value), MsoTriState.msoTrue, MsoTriState.msoFalse)
            End Set
        End Property
        Public Property Italic As Object
            Get
                Return _f.Italic <> MsoTriState.msoFalse
            End Get
            Set(value As Object)
                _f.Italic = If(CBool(value), MsoTriState.msoTrue, MsoTriState.msoFalse)
            End Set
        End Property
        ''' <summary>XlUnderlineStyle values, kept as the text frame's underline type.</summary>
        Public Property Underline As Object
            Get
                Select Case _f.UnderlineStyle
                    Case MsoTextUnderlineType.msoNoUnderline : Return XlUnderlineStyle.xlUnderlineStyleNone
                    Case MsoTextUnderlineType.msoUnderlineDoubleLine : Return XlUnderlineStyle.xlUnderlineStyleDouble
                End Select
                Return XlUnderlineStyle.xlUnderlineStyleSingle
            End Get
            Set(value As Object)
                Select Case CInt(value)
                    Case XlUnderlineStyle.xlUnderlineStyleNone : _f.UnderlineStyle = MsoTextUnderlineType.msoNoUnderline
                    Case XlUnderlineStyle.xlUnderlineStyleDouble, XlUnderlineStyle.xlUnderlineStyleDoubleAccounting : _f.UnderlineStyle = MsoTextUnderlineType.msoUnderlineDoubleLine
                    Case Else : _f.UnderlineStyle = MsoTextUnderlineType.msoUnderlineSingleLine
                End Select
            End Set
        End Property
        Public Property Strikethrough As Object
            Get
                Return _f.Strike <> 0
            End Get
            Set(value As Object)
                _f.Strike = If(CBool(value), 1, 0)
            End Set
        End Property
        ''' <summary>OLE colour; a System.Drawing.Color is taken as COM would marshal it.</summary>
        Public Property Color As Object
            Get
                Return _f.Fill.ForeColor.RGB
            End Get
            Set(value As Object)
                _f.Fill.ForeColor.RGB = ChartColor(value)
            End Set
        End Property

        Friend Shared Function ChartColor(value As Object) As Integer
            If TypeOf value Is System.Drawing.Color Then Return System.Drawing.ColorTranslator.ToOle(DirectCast(value, System.Drawing.Color))
            Return CInt(value)
        End Function
    End Class

    ''' <summary>What every chart part has: a place, a format, a font.</summary>
    Public Class ChartPart
        Friend ReadOnly Owner As Chart
        Public ReadOnly Property Format As New ChartFormat()
        Public Overridable Property Left As Double
        Public Overridable Property Top As Double
        Public Overridable Property Width As Double
        Public Overridable Property Height As Double

        Friend Sub New(owner As Chart)
            Me.Owner = owner
        End Sub

        Public ReadOnly Property Parent As Chart
            Get
                Return Owner
            End Get
        End Property
        Public ReadOnly Property Font As ChartFont
            Get
                Return New ChartFont(Format.TextFrame2.TextRange.Font)
            End Get
        End Property
        ''' <summary>
        ''' The Replace argument is ignored and the whole chart is selected, whereas Excel selects
        ''' this particular element (title, legend, axis and so on) when its Select is called.
        ''' </summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            Owner.Select()
        End Sub
    End Class

    ''' <summary>A title: plain text, or linked to a cell by a "=Sheet!$A$1" formula.</summary>
    Public Class ChartTitle
        Inherits ChartPart
        Private _link As String
        Friend Sub New(owner As Chart, text As String)
            MyBase.New(owner)
            Format.TextFrame2.TextRange.Text = text
        End Sub
        Public Property Text As String
            Get
                If _link Is Nothing Then Return Format.TextFrame2.TextRange.Text
                Dim r = Owner.Resolve(_link)
                If r Is Nothing Then Return ""
                Return r.XLCell(r.Row, r.Column).GetFormattedString()
            End Get
            Set(value As String)
                _link = Nothing
                Format.TextFrame2.TextRange.Text = value
            End Set
        End Property
        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
        Public Property Formula As String
            Get
                If _link Is Nothing Then Return Format.TextFrame2.TextRange.Text
                Return "=" & _link
            End Get
            Set(value As String)
                If value IsNot Nothing AndAlso value.StartsWith("=") Then
                    _link = Owner.RefText(value)
                Else
                    Text = value
                End If
            End Set
        End Property
        Public Overridable Sub Delete()
            Owner.HasTitle = False
        End Sub
    End Class

    Public Class AxisTitle
        Inherits ChartTitle
        Private ReadOnly _axis As Axis
        Friend Sub New(owner As Chart, axis As Axis)
            MyBase.New(owner, "Axis Title")
            _axis = axis
        End Sub
        Public Overrides Sub Delete()
            _axis.HasTitle = False
        End Sub
    End Class

    Public Class Legend
        Inherits ChartPart
        Public Property Position As Integer = XlLegendPosition.xlLegendPositionBottom
        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
        Public Sub Delete()
            Owner.HasLegend = False
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartPart
        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
        ''' <summary>The chart area fills the chart object: its place and size are the object's.</summary>
        Public Overrides Property Left As Double
            Get
                Return Owner.Parent.Left
            End Get
            Set(value As Double)
                Owner.Parent.Left = value
            End Set
        End Property
        Public Overrides Property Top As Double
            Get
                Return Owner.Parent.Top
            End Get
            Set(value As Double)
                Owner.Parent.Top = value
            End Set
        End Property
        Public Overrides Property Width As Double
            Get
                Return Owner.Parent.Width
            End Get
            Set(value As Double)
                Owner.Parent.Width = value
            End Set
        End Property
        Public Overrides Property Height As Double
            Get
                Return Owner.Parent.Height
            End Get
            Set(value As Double)
                Owner.Parent.Height = value
            End Set
        End Property
    End Class

    Public Class PlotArea
        Inherits ChartPart
        Friend Sub New(owner As Chart, width As Double, height As Double)
            MyBase.New(owner)
            ' The plot area gets a fixed 5-point inset on each side of the given size. Excel
            ' instead lays the plot area out around the titles, legend and axis labels, so its
            ' place and size here will not match a real chart. For example, a 400 by 300 chart
            ' gives a 390 by 290 plot area at (5, 5).
            Left = 5 : Top = 5 : Me.Width = Math.Max(0, width - 10) : Me.Height = Math.Max(0, height - 10)
        End Sub
    End Class

    Public Class TickLabels
        Inherits ChartPart
        Public Property NumberFormat As String = "General"
        Public Property Orientation As Integer = -4105
        Public Property Offset As Integer = 100
        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class Gridlines
        Inherits ChartPart
        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
    End Class

    ''' <summary>One axis of a chart (category or value, primary or secondary).</summary>
    Public Class Axis
        Inherits ChartPart
        Private _title As AxisTitle
        Private _major As Gridlines
        Private _minor As Gridlines
        Public ReadOnly Property Type As XlAxisType
        Public ReadOnly Property AxisGroup As XlAxisGroup
        Public ReadOnly Property TickLabels As TickLabels
        Public Property MajorTickMark As XlTickMark = XlTickMark.xlTickMarkOutside
        Public Property MinorTickMark As XlTickMark = XlTickMark.xlTickMarkNone
        Public Property TickLabelPosition As XlTickLabelPosition = XlTickLabelPosition.xlTickLabelPositionNextToAxis

        Friend Sub New(owner As Chart, type As XlAxisType, group As XlAxisGroup)
            MyBase.New(owner)
            Me.Type = type
            AxisGroup = group
            TickLabels = New TickLabels(owner)
            If type = XlAxisType.xlValue AndAlso group = XlAxisGroup.xlPrimary Then _major = New Gridlines(owner)
        End Sub

        Public Property HasTitle As Boolean
            Get
                Return _title IsNot Nothing
            End Get
            Set(value As Boolean)
                If Not value Then
                    _title = Nothing
                ElseIf _title Is Nothing Then
                    _title = New AxisTitle(Owner, Me)
                End If
            End Set
        End Property
        Public ReadOnly Property AxisTitle As AxisTitle
            Get
                If _title Is Nothing Then Throw ChartError("AxisTitle")
                Return _title
            End Get
        End Property

        Public Property HasMajorGridlines As Boolean
            Get
                Return _major IsNot Nothing
            End Get
            Set(value As Boolean)
                _major = If(value, If(_major, New Gridlines(Owner)), Nothing)
            End Set
        End Property
        Public Property HasMinorGridlines As Boolean
            Get
                Return _minor IsNot Nothing
            End Get
            Set(value As Boolean)
                _minor = If(value, If(_minor, New Gridlines(Owner)), Nothing)
            End Set
        End Property
        Public ReadOnly Property MajorGridlines As Gridlines
            Get
                If _major Is Nothing Then Throw ChartError("MajorGridlines")
                Return _major
            End Get
        End Property
        Public ReadOnly Property MinorGridlines As Gridlines
            Get
                If _minor Is Nothing Then Throw ChartError("MinorGridlines")
                Return _minor
            End Get
        End Property

        Public Sub Delete()
            Owner.HasAxis(Type, AxisGroup) = False
        End Sub

        Friend Shared Function ChartError(member As String) As Exception
            Return New System.Runtime.InteropServices.COMException("Unable to get the " & member & " property of the Axis class", -2146827284)
        End Function
    End Class

    ''' <summary>The data labels of a series (all its points).</summary>
    Public Class DataLabels
        Inherits ChartPart
        Private ReadOnly _series As Series
        Public Property Position As XlDataLabelPosition = XlDataLabelPosition.xlLabelPositionBestFit
        Public Property ShowValue As Boolean = True
        Public Property ShowRange As Boolean
        Public Property NumberFormat As String = "General"

        Friend Sub New(owner As Chart, series As Series)
            MyBase.New(owner)
            _series = series
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _series.Points().Count
            End Get
        End Property
        Public Sub Delete()
            _series.HasDataLabels = False
        End Sub
    End Class

    Public Class Point
        Inherits ChartPart
        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class Points
        Implements IEnumerable
        Private ReadOnly _list As List(Of Point)
        Friend Sub New(list As List(Of Point))
            _list = list
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Point
            Get
                ' An index outside 1 to Count makes the list throw ArgumentOutOfRangeException,
                ' whereas Excel raises a COMException for a point that does not exist.
                Return _list(Index - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ''' <summary>The pivot table a pivot chart plots.</summary>
    Public Class PivotLayout
        Public ReadOnly Property PivotTable As PivotTable
        Friend Sub New(pt As PivotTable)
            PivotTable = pt
        End Sub
    End Class
End Namespace
