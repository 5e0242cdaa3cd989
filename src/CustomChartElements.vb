''' <summary>
''' Holds chart formatting settings as plain public fields, grouped into element classes for titles,
''' chart and plot areas, lines, legends and axes, which build on the shared ChartFont, ChartFill
''' and ChartOutline parts. Element classes that own nested parts create them in their parameterless
''' constructor, and the other fields keep their declared defaults. Each class also has a copy
''' constructor that assigns every value field and rebuilds each nested part through that part's own
''' copy constructor, so a copy and its source never share a mutable nested object. Many value
''' fields have a Boolean partner ending in Bool, which starts False and is copied unchanged.
''' </summary>
Public Class ChartTextElement
    Public HasItem As Boolean
    Public Text As String = "Title"
    Public PositionTop As Double = 0.0
    Public PositionLeft As Double = 0.0
    Public Height As Double = 0.0
    Public Width As Double = 0.0
    Public Font As ChartFont
    Public Fill As ChartFill
    Public Outline As ChartOutline
    Public change As Boolean
    ''' <summary>
    ''' Starts True, while change and HasItem start False; copies keep all three exactly as the
    ''' source has them.
    ''' </summary>
    Public changeIfExists As Boolean = True
    'flags
    Public TextBool As Boolean
    Public PositionTopBool As Boolean
    Public PositionLeftBool As Boolean
    Public HeightBool As Boolean
    Public WidthBool As Boolean

    ''' <summary>
    ''' Creates the three nested parts so callers can set, for example, Font.Size without a null
    ''' check; Text stays "Title" and every position and size stays 0.0.
    ''' </summary>
    Public Sub New()
        Font = New ChartFont
        Outline = New ChartOutline
        Fill = New ChartFill
    End Sub

    ''' <summary>
    ''' Copy constructor: strings and numbers are assigned directly, while Font, Fill and Outline
    ''' are rebuilt so editing the copy's font leaves the original's font unchanged. The original
    ''' and all three of its nested parts must be non-null, because each part's copy constructor
    ''' reads fields from its argument straight away.
    ''' </summary>
    Public Sub New(original As ChartTextElement)
        HasItem = original.HasItem
        Text = original.Text
        PositionTop = original.PositionTop
        PositionLeft = original.PositionLeft
        Height = original.Height
        Width = original.Width
        change = original.change
        changeIfExists = original.changeIfExists
        'flags
        TextBool = original.TextBool
        PositionTopBool = original.PositionTopBool
        PositionLeftBool = original.PositionLeftBool
        HeightBool = original.HeightBool
        WidthBool = original.WidthBool
        ' Deep copy of ChartFont
        Font = New ChartFont(original.Font)
        Fill = New ChartFill(original.Fill)
        Outline = New ChartOutline(original.Outline)
    End Sub
End Class

'not going to have placement as part ribbon as a new chart will always have moveAndSizeWithCell
Public Class ChartAreaElement
    ''' <summary>
    ''' Chart area settings use the same position and size fields as ChartTextElement but have no
    ''' Text, Font, HasItem or change fields; Placement defaults to "Move".
    ''' </summary>
    Public Height As Double = 0.0
    Public Width As Double = 0.0
    Public PositionTop As Double = 0.0
    Public PositionLeft As Double = 0.0
    Public Placement As String = "Move"
    Public LockAspectRatio As Boolean
    Public Fill As ChartFill
    Public Outline As ChartOutline
    'flags
    Public PositionTopBool As Boolean
    Public PositionLeftBool As Boolean
    Public HeightBool As Boolean
    Public WidthBool As Boolean
    'these remain from creation from using Quick Access
    Public PlacementBool As Boolean
    Public LockAspectRatioBool As Boolean
    Public ShowHiddenDataBool As Boolean
    ''' <summary>
    ''' Only the chart area has this setting and its flag; PlotAreaElement has Placement and
    ''' LockAspectRatio but not ShowHiddenData.
    ''' </summary>
    Public ShowHiddenData As Boolean

    ''' <summary>
    ''' Creates only Outline and Fill, because this class has no font.
    ''' </summary>
    Public Sub New()
        Outline = New ChartOutline
        Fill = New ChartFill
    End Sub

    ''' <summary>
    ''' Assigns the value fields and flags, then rebuilds Fill and Outline, so original.Fill and
    ''' original.Outline must be non-null.
    ''' </summary>
    Public Sub New(original As ChartAreaElement)
        Height = original.Height
        Width = original.Width
        PositionTop = original.PositionTop
        PositionLeft = original.PositionLeft
        Placement = original.Placement
        LockAspectRatio = original.LockAspectRatio
        'flags
        PositionTopBool = original.PositionTopBool
        PositionLeftBool = original.PositionLeftBool
        HeightBool = original.HeightBool
        WidthBool = original.WidthBool
        'these remain from creation from using Quick Access
        PlacementBool = original.PlacementBool
        LockAspectRatioBool = original.LockAspectRatioBool
        ShowHiddenDataBool = original.ShowHiddenDataBool
        ShowHiddenData = original.ShowHiddenData
        ' Deep copy of ChartFill
        Fill = New ChartFill(original.Fill)
        Outline = New ChartOutline(original.Outline)
    End Sub
End Class

''' <summary>
''' Has the same fields as ChartAreaElement except the ShowHiddenData pair.
''' </summary>
Public Class PlotAreaElement
    Public Height As Double = 0.0
    Public Width As Double = 0.0
    Public PositionTop As Double = 0.0
    Public PositionLeft As Double = 0.0
    Public Placement As String = "Move"
    Public LockAspectRatio As Boolean
    Public Fill As ChartFill
    Public Outline As ChartOutline
    'flags
    Public PositionTopBool As Boolean
    Public PositionLeftBool As Boolean
    Public HeightBool As Boolean
    Public WidthBool As Boolean
    'these remain from creation from using Quick Access
    Public PlacementBool As Boolean
    Public LockAspectRatioBool As Boolean

    Public Sub New()
        Outline = New ChartOutline
        Fill = New ChartFill
    End Sub

    ''' <summary>
    ''' Rebuilds the nested parts before the flags are copied; the order has no effect because each
    ''' assignment writes a separate field and reads only from the original.
    ''' </summary>
    Public Sub New(original As PlotAreaElement)
        Height = original.Height
        Width = original.Width
        PositionTop = original.PositionTop
        PositionLeft = original.PositionLeft
        Placement = original.Placement
        LockAspectRatio = original.LockAspectRatio
        ' Deep copy of ChartFill
        Fill = New ChartFill(original.Fill)
        Outline = New ChartOutline(original.Outline)
        'flags
        PositionTopBool = original.PositionTopBool
        PositionLeftBool = original.PositionLeftBool
        HeightBool = original.HeightBool
        WidthBool = original.WidthBool
        'these remain from creation from using Quick Access
        PlacementBool = original.PlacementBool
        LockAspectRatioBool = original.LockAspectRatioBool
    End Sub
End Class

''' <summary>
''' Describes one line style with color, transparency, width and dash style, and has no nested
''' objects, so plain assignment copies it completely.
''' </summary>
Public Class ChartLineElement ' minor gridline is contained in axis
    Public HasItem As Boolean = False
    Public Color As System.Drawing.Color = Color.Black ' use families &RGB(0,0,0)
    Public Transparency As Double = 0.0
    Public Width As Double = 0.75 ' as a numbers
    Public DashStyle As String = "Solid"
    Public change As Boolean
    Public changeIfExists As Boolean = True
    'flags
    Public ColorBool As Boolean
    Public TransparencyBool As Boolean
    Public WidthBool As Boolean
    Public DashStyleBool As Boolean

    ''' <summary>
    ''' Must be declared explicitly: once the copy constructor exists, Visual Basic no longer
    ''' supplies a parameterless one. A new line is black and "Solid", with width 0.75, transparency
    ''' 0.0 and HasItem False.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Color is a System.Drawing.Color structure, so assigning it copies the value and the copy
    ''' shares nothing with the original.
    ''' </summary>
    Public Sub New(original As ChartLineElement)
        Color = original.Color
        HasItem = original.HasItem
        Transparency = original.Transparency
        Width = original.Width
        DashStyle = original.DashStyle
        change = original.change
        changeIfExists = original.changeIfExists
        'flags
        ColorBool = original.ColorBool
        TransparencyBool = original.TransparencyBool
        WidthBool = original.WidthBool
        DashStyleBool = original.DashStyleBool
    End Sub
End Class

''' <summary>
''' A legend has the same fields as ChartTextElement except Text and TextBool.
''' </summary>
Public Class ChartLegendElement
    Public HasItem As Boolean
    Public PositionTop As Double = 0.0
    Public PositionLeft As Double = 0.0
    Public Height As Double = 0.0
    Public Width As Double = 0.0
    Public Font As ChartFont
    Public Fill As ChartFill
    Public Outline As ChartOutline
    Public change As Boolean
    Public changeIfExists As Boolean = True
    'flags
    Public PositionTopBool As Boolean
    Public PositionLeftBool As Boolean
    Public HeightBool As Boolean
    Public WidthBool As Boolean

    Public Sub New()
        Outline = New ChartOutline
        Fill = New ChartFill
        Font = New ChartFont
    End Sub

    ''' <summary>
    ''' Nested parts are rebuilt last and must be non-null in the original, as in the other copy
    ''' constructors.
    ''' </summary>
    Public Sub New(original As ChartLegendElement)
        HasItem = original.HasItem
        PositionTop = original.PositionTop
        PositionLeft = original.PositionLeft
        Height = original.Height
        Width = original.Width
        change = original.change
        changeIfExists = original.changeIfExists
        'flags
        PositionTopBool = original.PositionTopBool
        PositionLeftBool = original.PositionLeftBool
        HeightBool = original.HeightBool
        WidthBool = original.WidthBool

        Font = New ChartFont(original.Font)
        Fill = New ChartFill(original.Fill)
        Outline = New ChartOutline(original.Outline)
    End Sub
End Class

''' <summary>
''' An axis has its own font, fill, outline and two gridlines. Tick marks default to "None", the
''' label to "Next To Axis" and the number format to "General", and each of these settings has its
''' own flag.
''' </summary>
Public Class ChartAxis
    Public HasItem As Boolean
    Public PositionTop As Double = 0.0
    Public PositionLeft As Double = 0.0
    Public Height As Double = 0.0
    Public Width As Double = 0.0
    Public change As Boolean
    Public changeIfExists As Boolean = True
    'flags
    Public PositionTopBool As Boolean
    Public PositionLeftBool As Boolean
    Public HeightBool As Boolean
    Public WidthBool As Boolean
    ' Additional Elements
    Public Font As ChartFont
    Public Fill As ChartFill
    Public Outline As ChartOutline
    Public MajorGrid As ChartLineElement
    Public MinorGrid As ChartLineElement
    Public TickMarkMajor As String = "None"
    Public TickMarkMinor As String = "None"
    Public Label As String = "Next To Axis"
    Public NumberFormat As String = "General"
    'flags
    Public TickMarkMajorBool As Boolean
    Public TickMarkMinorBool As Boolean
    Public LabelBool As Boolean
    Public NumberFormatBool As Boolean

    ''' <summary>
    ''' Creates all five nested objects, including both gridlines, so a new axis always has non-null
    ''' MajorGrid and MinorGrid, unlike CustomChartFormat.MajorGrid.
    ''' </summary>
    Public Sub New()
        Font = New ChartFont
        Outline = New ChartOutline
        Fill = New ChartFill
        MajorGrid = New ChartLineElement
        MinorGrid = New ChartLineElement
    End Sub

    ''' <summary>
    ''' Both gridlines are copied through the ChartLineElement copy constructor without a null
    ''' check, so the original axis must have both, as well as its font, fill and outline.
    ''' </summary>
    Public Sub New(original As ChartAxis)
        HasItem = original.HasItem
        PositionTop = original.PositionTop
        PositionLeft = original.PositionLeft
        Height = original.Height
        Width = original.Width
        change = original.change
        changeIfExists = original.changeIfExists
        PositionTopBool = original.PositionTopBool
        PositionLeftBool = original.PositionLeftBool
        HeightBool = original.HeightBool
        WidthBool = original.WidthBool
        Font = New ChartFont(original.Font)
        Fill = New ChartFill(original.Fill)
        Outline = New ChartOutline(original.Outline)
        MajorGrid = New ChartLineElement(original.MajorGrid)
        MinorGrid = New ChartLineElement(original.MinorGrid)
        TickMarkMajor = original.TickMarkMajor
        TickMarkMinor = original.TickMarkMinor
        Label = original.Label
        NumberFormat = original.NumberFormat
        'flags
        TickMarkMajorBool = original.TickMarkMajorBool
        TickMarkMinorBool = original.TickMarkMinorBool
        LabelBool = original.LabelBool
        NumberFormatBool = original.NumberFormatBool
    End Sub
End Class

''' <summary>
''' Font defaults are black Calibri at size 10, not bold, not italic, with Style and Underline
''' "None"; every setting has a matching Bool flag.
''' </summary>
Public Class ChartFont
    Public Color As System.Drawing.Color = Color.Black
    Public Name As String = "Calibri"
    Public Bold As Boolean
    Public Italic As Boolean
    Public Style As String = "None" ' Hide text or normal text
    Public Underline As String = "None" ' no underline, single, or double
    Public Size As Double = 10 ' in points
    Public ColorBool As Boolean
    Public NameBool As Boolean
    Public BoldBool As Boolean
    Public ItalicBool As Boolean
    Public StyleBool As Boolean
    Public UnderlineBool As Boolean
    Public SizeBool As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every field is a structure, string or number, so plain assignment gives a full copy.
    ''' </summary>
    Public Sub New(original As ChartFont)
        Color = original.Color
        Name = original.Name
        Bold = original.Bold
        Italic = original.Italic
        Style = original.Style
        Underline = original.Underline
        Size = original.Size
        ColorBool = original.ColorBool
        NameBool = original.NameBool
        BoldBool = original.BoldBool
        ItalicBool = original.ItalicBool
        StyleBool = original.StyleBool
        UnderlineBool = original.UnderlineBool
        SizeBool = original.SizeBool
    End Sub
End Class

''' <summary>
''' A fill starts with FillYes False, black, transparency 0.0 and changeIfExists True; only
''' Transparency and Color have flags.
''' </summary>
Public Class ChartFill
    Public change As Boolean
    Public changeIfExists As Boolean = True
    Public FillYes As Boolean
    Public Transparency As Double = 0.0
    Public Color As System.Drawing.Color = Color.Black
    'flags
    Public TransparencyBool As Boolean
    Public ColorBool As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies all fields by assignment; Color is a structure, so the values are independent of the
    ''' original.
    ''' </summary>
    Public Sub New(original As ChartFill)
        change = original.change
        changeIfExists = original.changeIfExists
        FillYes = original.FillYes
        Transparency = original.Transparency
        Color = original.Color
        'flags
        TransparencyBool = original.TransparencyBool
        ColorBool = original.ColorBool
    End Sub
End Class

''' <summary>
''' An outline starts with hasItem False, which is spelled in lowercase here unlike the other
''' classes, and a black "Solid" line of width 0.75.
''' </summary>
Public Class ChartOutline
    Public change As Boolean
    Public changeIfExists As Boolean = True
    Public hasItem As Boolean
    Public Transparency As Double = 0.0
    Public Width As Double = 0.75 ' as a number in points
    Public DashStyle As String = "Solid"
    Public Color As System.Drawing.Color = Color.Black
    'flags
    Public TransparencyBool As Boolean
    Public ColorBool As Boolean
    Public WidthBool As Boolean
    Public DashStyleBool As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies all fields by assignment, so no nested object is shared with the original.
    ''' </summary>
    Public Sub New(original As ChartOutline)
        change = original.change
        changeIfExists = original.changeIfExists
        hasItem = original.hasItem
        Transparency = original.Transparency
        Width = original.Width
        DashStyle = original.DashStyle
        Color = original.Color
        'flags
        TransparencyBool = original.TransparencyBool
        ColorBool = original.ColorBool
        WidthBool = original.WidthBool
        DashStyleBool = original.DashStyleBool
    End Sub
End Class
