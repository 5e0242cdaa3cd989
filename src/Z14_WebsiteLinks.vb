''' <summary>
''' Opens help and product web pages from the program's commands by passing a fixed link string to
''' Process.Start. Each public Website routine wraps that single call in a Try/Catch. On any
''' exception it calls the private ErrorMsgWebsiteLinks, so a failed launch shows one shared warning
''' and the routine then returns normally. AccessDownloadUrl is the only routine whose target comes
''' from its caller, and it has no handler of its own. No state is kept between calls, so the
''' routines can be called in any order and any number of times.
''' </summary>
Module Z14_WebsiteLinks

    ' Local Error Handler
    Private Sub ErrorMsgWebsiteLinks()
        ' Every fixed-link routine below uses this as its catch body, so all launch failures show
        ' the same message and title. It takes no arguments, so neither the link that failed nor
        ' the exception detail reaches the user.
        ShowWarningBox("Unable to access link.", "Cannot Access Link", Nothing)
    End Sub

    ' Public Open Browser
    Public Sub AccessDownloadUrl(downloadUrl As String)
        ' The caller supplies the whole target string and there is no Try here. If Process.Start
        ' throws for an empty, null or unopenable value, the exception goes back to the caller,
        ' which must handle it.
        System.Diagnostics.Process.Start(downloadUrl)
    End Sub

    ' Text Tools Links
    Public Sub WebsiteAddText()
        ' The Try covers only the launch call. Because the catch takes any Exception, errors of
        ' every kind end in the same warning and none reach the caller.
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/quicktools#Structural-Tools")
        Catch ex As Exception
            ' The caught exception is never read, and the routine returns normally after the
            ' warning, so the caller cannot tell whether the page actually opened.
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteAddPeriods()
        Try
            ' Opens exactly the same page and section as WebsiteAddText, so both links must be
            ' changed together if that section is renamed.
            System.Diagnostics.Process.Start("https://www.tools-site.example/quicktools#Structural-Tools")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub

    ' Sheet/Object Tools Links
#Region "Sheets-Objects Links"
    ''' <summary>
    ''' All routines in this region open one page and differ only in the fragment after the hash,
    ''' which selects the section the browser scrolls to.
    ''' </summary>
    Public Sub WebsiteSheets()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/navigation-and-relationships#Sheets")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSheetsRename()
        Try
            ' Rename, Remove and Other are separate sections of the same page. A new sheet routine
            ' only needs a new fragment on this page, not a new page.
            System.Diagnostics.Process.Start("https://www.tools-site.example/navigation-and-relationships#Rename")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSheetsRemove()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/navigation-and-relationships#Remove")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSheetsOther()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/navigation-and-relationships#Other")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteObjects()
        Try
            ' Object help lives on the same page as the sheet sections, so renaming that page
            ' means editing every link in this region.
            System.Diagnostics.Process.Start("https://www.tools-site.example/navigation-and-relationships#Objects")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteFormula()
        Try
            ' Formula help is also a section of the navigation page, not of the key-functions page
            ' used by WebsiteCreateIndirect.
            System.Diagnostics.Process.Start("https://www.tools-site.example/navigation-and-relationships#Formula")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
#End Region

    Public Sub WebsiteTraceRangePrecedents()
        Try
            ' The four trace routines open sections of the utilities page. This is the same page
            ' as the routines in the Other Tools region, not the navigation page above.
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#Trace-Range-Precedents")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteTraceRangeDependents()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#Trace-Range-Dependents")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteTraceSheetPrecedents()
        Try
            ' Sheet-level tracing uses its own fragments, separate from the range-level ones, so
            ' each of the four combinations scrolls to a distinct section.
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#Trace-Sheet-Precedents")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteTraceSheetDependents()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#Trace-Sheet-Dependents")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub

    ' Selection/Copy Paste Tools Links
#Region "Selections-CopyPaste Links"
    Public Sub WebsiteSelectionMemory()
        Try
            ' Every routine in this region opens a section of the selections and copy-paste page.
            ' Only the fragment differs between them.
            System.Diagnostics.Process.Start("https://www.tools-site.example/selections-copy-paste#Selection-Memory")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSuperSelectText()
        Try
            ' The text search and the other search go to separate sections, even though both
            ' routine names share the SuperSelect prefix.
            System.Diagnostics.Process.Start("https://www.tools-site.example/selections-copy-paste#TextSearch")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSuperSelectOther()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/selections-copy-paste#OtherSearch")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteModifySelect()
        Try
            ' Modify-select has its own section, separate from the selection-memory and search
            ' sections on the same page.
            System.Diagnostics.Process.Start("https://www.tools-site.example/selections-copy-paste#Modify-Select")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteCopyPaste()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/selections-copy-paste#Copy-Paste")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
#End Region

    ' Key Functions Tools Links
    Public Sub WebsiteCreateIndirect()
        Try
            ' This is the only routine that targets the key-functions page. Adding another tool
            ' from that page means adding a routine in this same shape.
            System.Diagnostics.Process.Start("https://www.tools-site.example/key-functions#CreateIndirect")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub

    ' Other Tools Links
#Region "Other Tools Links"
    Public Sub WebsiteSheetLinks()
        Try
            ' Sheet links share the utilities page with the trace routines above. A change to that
            ' page's path affects both groups.
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#Sheet-Links")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSortRows()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#Sort-Rows")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSortColumns()
        ' Sort Rows and Sort Columns open separate sections, so each sort command can point at its
        ' own help.
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#Sort-Columns")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteGroupData()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#Group-Data")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteCompare()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#Compare")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteCleanWB()
        Try
            ' The workbook-cleaning and name-removal routines are the last two sections of the
            ' utilities page reached from here.
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#CleanWB")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteRemoveNames()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/utilities#RemoveNames")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
#End Region

    ' PivotTable Tools Links
#Region "PivotTable Links"
    Public Sub WebsiteConvertPivot()
        Try
            ' The three pivot routines open sections of one pivot-tables page.
            System.Diagnostics.Process.Start("https://www.tools-site.example/pivot-tables#Convert-Pivot")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsitePivotDesign()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/pivot-tables#Pivot-Design")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteRemoveDataModel()
        Try
            ' This opens the page's general other-tools section, not a section named after
            ' data-model removal. Other tools placed there would share this target.
            System.Diagnostics.Process.Start("https://www.tools-site.example/pivot-tables#Other-Tools")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
#End Region

    ' Chart Tools Links
#Region "Chart Tools Links"
    Public Sub WebsiteCopyColors()
        Try
            ' The routine name mentions colors, but the link goes to the chart-formats section of
            ' the charts page.
            System.Diagnostics.Process.Start("https://www.tools-site.example/charts#Chart-Formats")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteChartReferences()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/charts#Chart-References")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
#End Region

    ' Settings from Website
#Region "Settings Links"
    Public Sub WebsiteSettingsUserProfiles()
        Try
            ' Every settings routine opens a section of the general page. Each fragment starts
            ' with a shared Settings prefix followed by the area name.
            System.Diagnostics.Process.Start("https://www.tools-site.example/general#Settings-UserProfiles")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSettingsCustomFormats()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/general#Settings-CustomFormats")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSettingsFunctionalSettings()
        Try
            ' The fragment here is shortened to Functional, unlike the routine name, so a search
            ' by the full name will not find it.
            System.Diagnostics.Process.Start("https://www.tools-site.example/general#Settings-Functional")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSettingsNewSheet()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/general#Settings-NewSheet")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteSettingsCustomChartFormats()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/general#Settings-CustomChartFormats")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
#End Region

#Region "Websites"
    Public Sub WebsiteHome()
        Try
            ' Opens the site root with a trailing slash. The other routines in this region use
            ' top-level paths, and two of them add a fragment.
            System.Diagnostics.Process.Start("https://www.tools-site.example/")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteBlog()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/blog")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteAllTools()
        Try
            ' Opens the whole quick-tools page with no fragment, while the text-tool routines near
            ' the top open one section of it.
            System.Diagnostics.Process.Start("https://www.tools-site.example/quicktools")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsitePracticeFiles()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/practicefiles")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteDownload()
        Try
            ' Opens the download page at its licensing section. The link is fixed here, whereas
            ' AccessDownloadUrl opens whatever string its caller passes.
            System.Diagnostics.Process.Start("https://www.tools-site.example/download#licensing")
        Catch ex As Exception
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
    Public Sub WebsiteContact()
        Try
            System.Diagnostics.Process.Start("https://www.tools-site.example/about#contact-us")
        Catch ex As Exception
            ' Uses the same handling as every fixed-link routine above. A new link should copy
            ' this Try/Catch shape so its failures still reach ErrorMsgWebsiteLinks and not the
            ' caller.
            ErrorMsgWebsiteLinks()
        End Try
    End Sub
#End Region

End Module
