' Stand-in for Office's theme objects (OfficeTheme, ThemeColorScheme, ThemeColor) as a workbook
' gives them (Workbook.Theme), over the ClosedXML workbook's theme colours.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Core

    Public Class OfficeTheme
        Private ReadOnly _theme As IXLTheme
        Friend Sub New(theme As IXLTheme)
            _theme = theme
        End Sub
        Public ReadOnly Property ThemeColorScheme As ThemeColorScheme
            Get
                Return New ThemeColorScheme(_theme)
            End Get
        End Property
    End Class

    ''' <summary>The theme's twelve colours, by MsoThemeColorSchemeIndex.</summary>
    Public Class ThemeColorScheme
        Private ReadOnly _theme As IXLTheme
        Friend Sub New(theme As IXLTheme)
            _theme = theme
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return 12
            End Get
        End Property
        Public Function Colors(Index As MsoThemeColorSchemeIndex) As ThemeColor
            Return New ThemeColor(_theme, Index)
        End Function
    End Class

    Public Class ThemeColor
        Private ReadOnly _theme As IXLTheme
        Private ReadOnly _index As MsoThemeColorSchemeIndex
        Friend Sub New(theme As IXLTheme, index As MsoThemeColorSchemeIndex)
            _theme = theme
            _index = index
        End Sub

        ''' <summary>The colour as an OLE number (R + G*256 + B*65536).</summary>
        Public Property RGB As Integer
            Get
                Dim c = Slot().Color
                Return c.R + c.G * 256 + c.B * 65536
            End Get
            Set(value As Integer)
                Dim c = XLColor.FromArgb(value And &HFF, (value >> 8) And &HFF, (value >> 16) And &HFF)
                Select Case _index
                    Case MsoThemeColorSchemeIndex.msoThemeDark1 : _theme.Text1 = c
                    Case MsoThemeColorSchemeIndex.msoThemeLight1 : _theme.Background1 = c
                    Case MsoThemeColorSchemeIndex.msoThemeDark2 : _theme.Text2 = c
                    Case MsoThemeColorSchemeIndex.msoThemeLight2 : _theme.Background2 = c
                    Case MsoThemeColorSchemeIndex.msoThemeAccent1 : _theme.Accent1 = c
                    Case MsoThemeColorSchemeIndex.msoThemeAccent2 : _theme.Accent2 = c
                    Case MsoThemeColorSchemeIndex.msoThemeAccent3 : _theme.Accent3 = c
                    Case MsoThemeColorSchemeIndex.msoThemeAccent4 : _theme.Accent4 = c
                    Case MsoThemeColorSchemeIndex.msoThemeAccent5 : _theme.Accent5 = c
                    Case MsoThemeColorSchemeIndex.msoThemeAccent6 : _theme.Accent6 = c
                    Case MsoThemeColorSchemeIndex.msoThemeHyperlink : _theme.Hyperlink = c
                    ' Any index not listed above, including 12, writes the followed-hyperlink
                    ' colour of the ClosedXML theme, and Slot reads it back the same way, so a set
                    ' value is kept.
                    Case Else : _theme.FollowedHyperlink = c
                End Select
            End Set
        End Property

        Private Function Slot() As XLColor
            Select Case _index
                Case MsoThemeColorSchemeIndex.msoThemeDark1 : Return _theme.Text1
                Case MsoThemeColorSchemeIndex.msoThemeLight1 : Return _theme.Background1
                Case MsoThemeColorSchemeIndex.msoThemeDark2 : Return _theme.Text2
                Case MsoThemeColorSchemeIndex.msoThemeLight2 : Return _theme.Background2
                Case MsoThemeColorSchemeIndex.msoThemeAccent1 : Return _theme.Accent1
                Case MsoThemeColorSchemeIndex.msoThemeAccent2 : Return _theme.Accent2
                Case MsoThemeColorSchemeIndex.msoThemeAccent3 : Return _theme.Accent3
                Case MsoThemeColorSchemeIndex.msoThemeAccent4 : Return _theme.Accent4
                Case MsoThemeColorSchemeIndex.msoThemeAccent5 : Return _theme.Accent5
                Case MsoThemeColorSchemeIndex.msoThemeAccent6 : Return _theme.Accent6
                Case MsoThemeColorSchemeIndex.msoThemeHyperlink : Return _theme.Hyperlink
            End Select
            Return _theme.FollowedHyperlink
        End Function
    End Class
End Namespace

Namespace Microsoft.Office.Interop.Excel
    Partial Public Class Workbook
        Public ReadOnly Property Theme As Microsoft.Office.Core.OfficeTheme
            Get
                Return New Microsoft.Office.Core.OfficeTheme(XL.Theme)
            End Get
        End Property
    End Class
End Namespace
