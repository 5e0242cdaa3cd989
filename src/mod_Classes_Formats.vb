''' <summary>
''' Holds a user's named list of saved cell-format presets as plain data objects. A CustomFormat
''' bundles font, alignment, four borders, fill, row and column settings and a number format string.
''' Each group, and each value inside most groups, is paired with a Boolean flag field, which these
''' classes only carry and copy. The parameterless constructors fill in defaults, and CustomFormat's
''' copy constructor builds a new object for every nested group, so editing a copy's groups leaves
''' the source untouched. Name has no initializer and stays Nothing until set, while Formats starts
''' as an empty list so callers can Add at once.
''' </summary>
Public Class UserProfile
    Public Property Name As String ' Property
    Public Property Formats As List(Of CustomFormat) = New List(Of CustomFormat) ' Property at the highest level
End Class

Public Class CustomFormat
    Public customFormatName As String
    Public FontSettings As FontFormat
    Public AlignSettings As AlignFormat
    Public BorderSettingsTop As BorderFormat
    Public BorderSettingsBottom As BorderFormat
    Public BorderSettingsLeft As BorderFormat
    Public BorderSettingsRight As BorderFormat
    Public OtherSettings As OtherFormat
    Public FillSettings As FillFormat
    ''' <summary>
    ''' Each flag pairs with the settings group named before it. Both constructors leave or copy
    ''' them as Boolean values, and the parameterless one keeps them all False.
    ''' </summary>
    Public FontSettingsBool As Boolean
    Public AlignSettingsBool As Boolean
    Public BorderSettingsTopBool As Boolean
    Public BorderSettingsBottomBool As Boolean
    Public BorderSettingsLeftBool As Boolean
    Public BorderSettingsRightBool As Boolean
    Public OtherSettingsBool As Boolean
    Public FillSettingsBool As Boolean
    Public NumberFormat As String
    Public NumberFormatBool As Boolean

    Public Sub New()
        FontSettings = New FontFormat()
        AlignSettings = New AlignFormat()
        BorderSettingsTop = New BorderFormat()
        BorderSettingsBottom = New BorderFormat()
        BorderSettingsLeft = New BorderFormat()
        BorderSettingsRight = New BorderFormat()
        OtherSettings = New OtherFormat()
        FillSettings = New FillFormat()
        ' Sets both outline levels to 1, overriding the 0 that OtherFormat's own constructor
        ' assigns. rowHeight and colwidth keep that constructor's 15 and 8.43.
        OtherSettings.rowoutlinelevel = 1
        OtherSettings.colOutlineLevel = 1
        ' Sets FontSize to 10, the same value FontFormat's field initializer already gives it.
        FontSettings.FontSize = 10
        NumberFormat = "General"
        AlignSettings.Horizontal = "General"
        AlignSettings.Vertical = "Bottom"
        FontSettings.FontEffects = "None"
        ' Sets the fill pattern and all four border styles to "Solid", overriding the "None" that
        ' FillFormat and BorderFormat set. A new CustomFormat therefore differs from a bare
        ' FillFormat or BorderFormat.
        FillSettings.FillPattern = "Solid"
        BorderSettingsTop.Style = "Solid"
        BorderSettingsBottom.Style = "Solid"
        BorderSettingsLeft.Style = "Solid"
        BorderSettingsRight.Style = "Solid"
    End Sub

    ' Copy constructor
    Public Sub New(original As CustomFormat)
        ' original must not be Nothing, and neither may any of its eight groups, because each
        ' group is passed to a nested copy constructor that reads its fields.
        NumberFormat = original.NumberFormat
        NumberFormatBool = original.NumberFormatBool
        FontSettings = New FontFormat(original.FontSettings)
        AlignSettings = New AlignFormat(original.AlignSettings)
        BorderSettingsTop = New BorderFormat(original.BorderSettingsTop)
        BorderSettingsBottom = New BorderFormat(original.BorderSettingsBottom)
        BorderSettingsLeft = New BorderFormat(original.BorderSettingsLeft)
        BorderSettingsRight = New BorderFormat(original.BorderSettingsRight)
        OtherSettings = New OtherFormat(original.OtherSettings)
        FillSettings = New FillFormat(original.FillSettings)

        FontSettingsBool = original.FontSettingsBool
        AlignSettingsBool = original.AlignSettingsBool
        BorderSettingsTopBool = original.BorderSettingsTopBool
        BorderSettingsBottomBool = original.BorderSettingsBottomBool
        BorderSettingsLeftBool = original.BorderSettingsLeftBool
        BorderSettingsRightBool = original.BorderSettingsRightBool
        OtherSettingsBool = original.OtherSettingsBool
        FillSettingsBool = original.FillSettingsBool

        ' The name is copied unchanged, so adding a copy to UserProfile.Formats gives two entries
        ' with the same customFormatName unless the caller renames one.
        customFormatName = original.customFormatName
    End Sub
End Class

''' <summary>
''' As a Structure, RGBColor is copied whenever it is assigned, so two formats never share one
''' color. Each component is limited to 0 to 255 by Byte. Passing an Integer variable outside that
''' range raises an OverflowException in the conversion.
''' </summary>
Public Structure RGBColor
    Public R As Byte
    Public G As Byte
    Public B As Byte

    Public Sub New(red As Byte, green As Byte, blue As Byte)
        R = red
        G = green
        B = blue
    End Sub
End Structure

Public Class AlignFormat
    Public Horizontal As String 'General
    Public Vertical As String 'Bottom
    Public Indent As Integer
    Public WrapText As Boolean 'false
    Public ShrinkToFit As Boolean 'false
    Public OrientationDegrees As Integer
    Public OrientationVertical As Boolean 'false
    Public HorizontalBool As Boolean
    Public VerticalBool As Boolean
    Public IndentBool As Boolean
    Public WrapTextBool As Boolean
    Public ShrinkToFitBool As Boolean
    Public OrientationDegreesBool As Boolean
    Public OrientationVerticalBool As Boolean

    ''' <summary>
    ''' Assigns every value explicitly, while the seven flag fields keep their default of False.
    ''' </summary>
    Public Sub New()
        Horizontal = "General"
        Vertical = "Bottom"
        Indent = 0
        WrapText = False
        ShrinkToFit = False
        OrientationDegrees = 0
        OrientationVertical = False
    End Sub

    ''' <summary>
    ''' Copies all fourteen fields one to one. A field added to AlignFormat must also be added here,
    ''' or copies will silently reset it to its type default.
    ''' </summary>
    Public Sub New(original As AlignFormat)
        Horizontal = original.Horizontal
        Vertical = original.Vertical
        Indent = original.Indent
        WrapText = original.WrapText
        ShrinkToFit = original.ShrinkToFit
        OrientationDegrees = original.OrientationDegrees
        OrientationVertical = original.OrientationVertical
        HorizontalBool = original.HorizontalBool
        VerticalBool = original.VerticalBool
        IndentBool = original.IndentBool
        WrapTextBool = original.WrapTextBool
        ShrinkToFitBool = original.ShrinkToFitBool
        OrientationDegreesBool = original.OrientationDegreesBool
        OrientationVerticalBool = original.OrientationVerticalBool
    End Sub
End Class
Public Class BorderFormat
    Public Color As RGBColor
    Public Style As String
    Public ColorBool As Boolean
    Public StyleBool As Boolean
    Public change As Boolean
    Public addItem As Boolean
    Public changeIfExists As Boolean

    ' Copy constructor
    Public Sub New(original As BorderFormat)
        ' Color is a structure, so this assignment copies its three bytes and the copy's color is
        ' independent of the original's.
        Color = original.Color
        Style = original.Style
        ColorBool = original.ColorBool
        StyleBool = original.StyleBool
        change = original.change
        addItem = original.addItem
        changeIfExists = original.changeIfExists
    End Sub

    ''' <summary>
    ''' The defaults are a black color and style "None". ColorBool, StyleBool, change, addItem and
    ''' changeIfExists stay False.
    ''' </summary>
    Public Sub New()
        Color = New RGBColor(0, 0, 0)
        Style = "None"
    End Sub
End Class
Public Class OtherFormat
    Public rowHeight As Double
    Public colwidth As Double
    Public rowoutlinelevel As Integer
    Public colOutlineLevel As Integer
    Public changeRow As Integer
    Public changeCol As Integer
    Public changeInd As Integer
    Public rowHeightBool As Boolean
    Public colwidthBool As Boolean
    Public rowoutlinelevelBool As Boolean
    Public colOutlineLevelBool As Boolean
    Public changeRowBool As Boolean
    Public changeColBool As Boolean
    Public changeIndBool As Boolean

    Public Sub New()
        ' Row height 15 and column width 8.43 are the starting values. CustomFormat keeps them but
        ' replaces the outline levels.
        rowHeight = 15
        colwidth = 8.43
        rowoutlinelevel = 0
        colOutlineLevel = 0
        changeRow = 0
        changeCol = 0
        changeInd = 0
    End Sub

    ''' <summary>
    ''' The seven values and seven flags are copied one to one. Nothing here range-checks heights,
    ''' widths or outline levels.
    ''' </summary>
    Public Sub New(original As OtherFormat)
        rowHeight = original.rowHeight
        colwidth = original.colwidth
        rowoutlinelevel = original.rowoutlinelevel
        colOutlineLevel = original.colOutlineLevel
        changeRow = original.changeRow
        changeCol = original.changeCol
        changeInd = original.changeInd
        rowHeightBool = original.rowHeightBool
        colwidthBool = original.colwidthBool
        rowoutlinelevelBool = original.rowoutlinelevelBool
        colOutlineLevelBool = original.colOutlineLevelBool
        changeRowBool = original.changeRowBool
        changeColBool = original.changeColBool
        changeIndBool = original.changeIndBool
    End Sub
End Class

Public Class FillFormat
    Public FillColor As RGBColor
    Public FillPatternColor As RGBColor
    Public FillPattern As String
    Public ColorBool As Boolean
    Public PatternColorBool As Boolean
    Public PatternStyleBool As Boolean
    Public change As Boolean
    Public addItem As Boolean
    Public changeIfExists As Boolean

    ' Copy constructor
    Public Sub New(original As FillFormat)
        FillColor = original.FillColor
        FillPatternColor = original.FillPatternColor
        FillPattern = original.FillPattern
        ColorBool = original.ColorBool
        PatternColorBool = original.PatternColorBool
        PatternStyleBool = original.PatternStyleBool
        change = original.change
        addItem = original.addItem
        changeIfExists = original.changeIfExists
    End Sub

    ''' <summary>
    ''' Defaults are a white fill of (255, 255, 255), a black pattern color and pattern "None". The
    ''' six Boolean fields stay False.
    ''' </summary>
    Public Sub New()
        FillColor = New RGBColor(255, 255, 255)
        FillPatternColor = New RGBColor(0, 0, 0)
        FillPattern = "None"
    End Sub
End Class

Public Class FontFormat
    ''' <summary>
    ''' These initializers run before either constructor body. In the copy constructor, every one of
    ''' them is then overwritten from original.
    ''' </summary>
    Public FontName As String = "Arial"
    Public FontBold As Boolean = False
    Public FontItalic As Boolean = False
    Public FontUnderline As String = "None"
    Public FontSize As Double = 10
    Public FontColor As RGBColor
    Public FontEffects As String
    Public FontNameBool As Boolean
    Public FontBoldBool As Boolean
    Public FontItalicBool As Boolean
    Public FontUnderlineBool As Boolean
    Public FontSizeBool As Boolean
    Public FontColorBool As Boolean
    Public FontEffectsBool As Boolean

    Public Sub New()
        ' Black (0, 0, 0) is also what an unassigned RGBColor would hold, so this line makes the
        ' default explicit without changing the value.
        FontColor = New RGBColor(0, 0, 0) ' 0,0,0 black
        FontEffects = "None"
    End Sub
    ' Copy constructor
    Public Sub New(original As FontFormat)
        ' Every field, flags included, is copied. FontColor is copied by value, and strings such
        ' as FontName are immutable, so the copy shares no mutable state with original.
        FontName = original.FontName
        FontBold = original.FontBold
        FontItalic = original.FontItalic
        FontUnderline = original.FontUnderline
        FontSize = original.FontSize
        FontColor = original.FontColor
        FontEffects = original.FontEffects
        FontNameBool = original.FontNameBool
        FontBoldBool = original.FontBoldBool
        FontItalicBool = original.FontItalicBool
        FontUnderlineBool = original.FontUnderlineBool
        FontSizeBool = original.FontSizeBool
        FontColorBool = original.FontColorBool
        FontEffectsBool = original.FontEffectsBool
    End Sub

End Class
