' When the pane loads, it fills its range, keeps the Excel application and active workbook, sets
' button images and tooltips, and focuses the search box.
Imports Microsoft.Office.Interop
Partial Public Class SuperSelect
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable

    Private Sub SuperSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadRange(True)
        aApp = Globals.ThisAddIn.Application
        aWB = Globals.ThisAddIn.Application.ActiveWorkbook

        ' These two buttons get opposite furtherOptions values, so their arrows always differ; the
        ' other sections start with the False arrow.
        StringSearchButton.Image = GetArrowImage(Not furtherOptions)
        ExpandOptionsButton.Image = GetArrowImage(furtherOptions)
        sizeButton.Image = GetArrowImage(False)
        outlineButton.Image = GetArrowImage(False)
        MiscButton.Image = GetArrowImage(False)
        everyNButton.Image = GetArrowImage(False)
        ToggleBold(StringSearchButton, True)

        isLoaded = True

        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()

        ' Typing can begin in the search box at once.
        searchValueTB.Focus()
        searchValueTB.Select()
    End Sub


End Class
