' Ribbon click handlers for formatting buttons, each turning a click into a formatting action on
' the Excel workbook. Most buttons delegate to a private worker sub that checks the license, stops
' if it is invalid, and otherwise passes one CustomFormatItem value to
' Z0_SmallTools.ApplyCustomFormatFromButtonClick. Every handler except the number and percent ones
' first stores its worker in the shared lastAction field and then calls it, so lastAction always
' names the most recently clicked of those buttons. The center-across-selection worker has no
' license check: it gates on RangeCheck and sets the alignment on the selection itself.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Unlike most handlers below, this one runs the license check inline and leaves lastAction
    ''' unchanged, so a later reader of lastAction still gets the previous action.
    ''' </summary>
    Private Sub Button10_Click_1(sender As Object, e As RibbonControlEventArgs) Handles NumberFormatButton.Click

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        ' The enum value alone decides which format the shared helper applies, so adding a format
        ' button means adding a CustomFormatItem member and a handler shaped like this one.
        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.NumberFormat)

    End Sub

    ''' <summary>
    ''' This handler also leaves lastAction unchanged, like the number format handler above.
    ''' </summary>
    Private Sub Button11_Click_1(sender As Object, e As RibbonControlEventArgs) Handles PercentageFormatButton.Click

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.PercentFormat)

    End Sub

    ''' <summary>
    ''' This worker sub is separate from its click handler so that it can be stored in lastAction as
    ''' a parameterless delegate.
    ''' </summary>
    Private Sub TableTitleSub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.TableTitle)

    End Sub

    Private Sub Button8_Click_1(sender As Object, e As RibbonControlEventArgs) Handles TableTitleButton.Click

        ' The assignment comes before the call, so lastAction points at TableTitleSub even if the
        ' license check inside it fails and nothing is formatted.
        lastAction = AddressOf TableTitleSub
        ' The license check runs inside the worker, so any later call through lastAction repeats
        ' the check.
        TableTitleSub()

    End Sub
    Private Sub KPIsHeaderRowSub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.KPIsHeaderRow)

    End Sub

    ''' <summary>
    ''' This follows the same record-then-run order as the table title handler, pairing Button24
    ''' with the KPIs header row format.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As RibbonControlEventArgs) Handles Button24.Click

        lastAction = AddressOf KPIsHeaderRowSub
        KPIsHeaderRowSub()

    End Sub

    Private Sub CustomFormat3Sub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.CustomFormat3)

    End Sub

    Private Sub CustomFormat3Button_Click(sender As Object, e As RibbonControlEventArgs) Handles CustomFormat3Button.Click

        lastAction = AddressOf CustomFormat3Sub
        CustomFormat3Sub()

    End Sub

    Private Sub CustomFormat4Sub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.CustomFormat4)

    End Sub

    Private Sub CustomFormat4Button_Click(sender As Object, e As RibbonControlEventArgs) Handles CustomFormat4Button.Click

        lastAction = AddressOf CustomFormat4Sub
        CustomFormat4Sub()

    End Sub

    Private Sub CustomFormat5Sub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.CustomFormat5)

    End Sub

    Private Sub CustomFormat5Button_Click(sender As Object, e As RibbonControlEventArgs) Handles CustomFormat5Button.Click

        lastAction = AddressOf CustomFormat5Sub
        CustomFormat5Sub()

    End Sub

    Private Sub Highlight2Sub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        ' The Fill item is used here, not a separate highlight member, so this button shares its
        ' formatting path with whatever else applies Fill.
        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.Fill)

    End Sub

    Private Sub Highlight2Button_Click(sender As Object, e As RibbonControlEventArgs) Handles Highlight2Button.Click
        lastAction = AddressOf Highlight2Sub
        Highlight2Sub()

    End Sub

    Private Sub YellowSub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.Yellow)

    End Sub

    Private Sub Button2_Click_1(sender As Object, e As RibbonControlEventArgs) Handles YellowButton.Click

        lastAction = AddressOf YellowSub
        YellowSub()

    End Sub

    Private Sub GreenSub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.Green)

    End Sub

    Private Sub Button3_Click_1(sender As Object, e As RibbonControlEventArgs) Handles GreenButton.Click

        lastAction = AddressOf GreenSub
        GreenSub()

    End Sub

    Private Sub AddHierarchyLevelSub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        ' Adding and removing a hierarchy level are two enum values sent to the same helper, not
        ' separate routines in this class.
        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.AddHierarchy)

    End Sub

    Private Sub AddHierarchyLevelButton_Click(sender As Object, e As RibbonControlEventArgs) Handles AddHierarchyLevelButton.Click

        lastAction = AddressOf AddHierarchyLevelSub
        AddHierarchyLevelSub()

    End Sub

    Private Sub RemoveHierarchyLevelSub()

        ' 1) License check
        Dim activationSuccessful As Boolean = Z9_LicenseAndActivation.ChkIfLicenseValid()

        ' 1b) Exit sub if failed
        If activationSuccessful = False Then Exit Sub

        Z0_SmallTools.ApplyCustomFormatFromButtonClick(CustomFormatItem.RemoveHierarchy)

    End Sub

    Private Sub RemoveHierarchyLevelButton_Click(sender As Object, e As RibbonControlEventArgs) Handles RemoveHierarchyLevelButton.Click

        lastAction = AddressOf RemoveHierarchyLevelSub
        RemoveHierarchyLevelSub()

    End Sub

    ''' <summary>
    ''' When RangeCheck returns False, the worker does nothing and shows no message of its own.
    ''' </summary>
    Private Sub CenterAcrossSelectionSub()

        ' 1) Checks 
        If RangeCheck() = True Then

            ' Variables 
            Dim selection As Excel.Range = Nothing

            ' The selection is declared outside the Try so that the Finally block can pass it to
            ' ReleaseComObjects even when getting the selection throws.
            Try

                ' Get the selected cells
                selection = GetSelectedRange(Globals.ThisAddIn.Application)
                ' Center-across-selection centers each value over the selected cells without
                ' merging them, so the cells stay separately addressable.
                selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenterAcrossSelection

            Catch ex As Exception

                GeneralErrorBox(ex)
                ' Exiting from the Catch block still runs Finally, so the COM cleanup happens on
                ' both the error path and the success path.
                Exit Sub

            Finally

                ' 4) CLEANUP
                ReleaseComObjects(selection)
                ' This runs after the selection's own release, so the Range reference is handed
                ' back before the general COM cleanup.
                ReleaseComStuff()

            End Try

        End If

    End Sub

    ''' <summary>
    ''' This handler records its worker in lastAction like the format buttons, so the alignment step
    ''' can be run again through the same field.
    ''' </summary>
    Private Sub CenterAcrossSelectionButton_Click(sender As Object, e As RibbonControlEventArgs) Handles CenterAcrossSelectionButton.Click

        lastAction = AddressOf CenterAcrossSelectionSub
        CenterAcrossSelectionSub()

    End Sub

End Class
