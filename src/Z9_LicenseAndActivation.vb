' Turns ribbon controls on or off in bulk while keeping listed buttons untouched, and checks the
' add-in's license flag, showing an error dialog when it is not set.
Imports System.Windows.Forms

Module Z9_LicenseAndActivation

    ''' <summary>
    ''' Walks every tab, group and item of Ribbon1. Menus are handled through their child items, and
    ''' plain controls are handled directly.
    ''' </summary>
    Sub EnableDisableControls(bool As Boolean)
        For Each tab As Microsoft.Office.Tools.Ribbon.RibbonTab In Globals.Ribbons.GetRibbon(Of Ribbon1).Tabs
            For Each group As Microsoft.Office.Tools.Ribbon.RibbonGroup In tab.Groups
                For Each ctrl As Microsoft.Office.Tools.Ribbon.RibbonControl In group.Items
                    If ctrl IsNot Nothing Then

                        Dim menu As Microsoft.Office.Tools.Ribbon.RibbonMenu = TryCast(ctrl, Microsoft.Office.Tools.Ribbon.RibbonMenu)
                        If menu IsNot Nothing Then
                            For Each subCtrl As Microsoft.Office.Tools.Ribbon.RibbonControl In menu.Items
                                If subCtrl IsNot Nothing Then
                                    ' Buttons in this list keep their current state, so they are
                                    ' never switched on or off by this routine.
                                    If Not (subCtrl.Name.Equals("licenseButton") Or subCtrl.Name.Equals("guidanceButton") Or subCtrl.Name.Equals("FillWithZerosButton") Or subCtrl.Name.Equals("CenterAcrossSelectionButton") Or subCtrl.Name.Equals("TotalFormatButton") Or subCtrl.Name.Equals("CreateSumIfsButton") Or subCtrl.Name.Equals("CreateSumIfsButton") Or subCtrl.Name.Equals("precedentRangesButton") Or subCtrl.Name.Equals("Symbol1Button") Or subCtrl.Name.Equals("jumpToLastCellButton")) Then
                                        subCtrl.Enabled = bool
                                    End If
                                End If
                            Next
                            ' Skips the top-level handling below, so the menu control itself stays
                            ' enabled and only its items change.
                            Continue For
                        End If

                        ' Top-level controls use a shorter exclusion list than menu items.
                        If Not (ctrl.Name.Equals("licenseButton") Or ctrl.Name.Equals("guidanceButton") Or ctrl.Name.Equals("navigateButton")) Then
                            ctrl.Enabled = bool
                        End If


                    End If
                Next
            Next
        Next
    End Sub


    ''' <summary>
    ''' Returns True when ThisAddIn.validLicense is set. Otherwise it shows a modal error dialog and
    ''' returns False.
    ''' </summary>
    Public Function ChkIfLicenseValid() As Boolean

        If Globals.ThisAddIn.validLicense Then
            Return True
        End If

        MessageBox.Show("Please enter a valid license key to use this tool.", "Invalid License", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Return False

    End Function

End Module
