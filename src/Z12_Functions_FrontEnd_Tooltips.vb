Module Z12_Functions_FrontEnd_Tooltips
    ' this module ends in Z so it is not called first which causes issues in some modules
    Public Sub ConfigureTooltips(ByVal tooltip As ToolTip)

        tooltip.IsBalloon = True
        tooltip.InitialDelay = 1000 ' Delay in milliseconds before the tooltip appears
        tooltip.AutoPopDelay = 30000 ' Duration in milliseconds the tooltip remains visible

    End Sub

    Public Sub ShortCutsToolTipsMain(
                                ByRef tooltipsVisible As Boolean,
                                ByVal controlTooltips As Dictionary(Of Control, ToolTip),
                                ByVal controlTooltipsText As Dictionary(Of Control, String),
                                disposetimer As Timer
    )
        ' The state is read before it is flipped below: True disposes the tooltips and False shows
        ' them.
        ToggleTooltipsVisibility(tooltipsVisible, controlTooltips, controlTooltipsText)

        ' Update the tooltip visibility
        tooltipsVisible = Not tooltipsVisible

        ' Auto dispose the tooltips through the timer
        If tooltipsVisible Then
            ' The timer runs only while the tooltips are visible.
            disposetimer.Start()
        Else
            disposetimer.Stop()
        End If
    End Sub

    Public Sub ShortCutsToolTipsReposition(
                                ByVal tooltipsVisible As Boolean,
                                ByVal controlTooltips As Dictionary(Of Control, ToolTip),
                                ByVal controlTooltipsText As Dictionary(Of Control, String)
    )
        If tooltipsVisible Then
            ' Order matters. Disposing first empties controlTooltips, and ShowAllTooltips only
            ' builds tooltips when that dictionary is empty. Together they rebuild the tooltips at
            ' the controls' current positions.
            ToggleTooltipsVisibility(True, controlTooltips, controlTooltipsText)
            ToggleTooltipsVisibility(False, controlTooltips, controlTooltipsText)
        End If
    End Sub

    Public Sub AddTooltip(
                     container As Control,
                     ByVal shortcutText As String,
                     ByRef controlTooltipsText As Dictionary(Of Control, String)
                     )
        ' The first text registered for a control is kept, and later calls for the same control
        ' are ignored.
        If Not controlTooltipsText.ContainsKey(container) Then
            controlTooltipsText.Add(container, shortcutText)
        End If
    End Sub

    Public Sub ToggleTooltipsVisibility(
        ByRef tooltipsVisible As Boolean,
        ByVal controlTooltips As Dictionary(Of Control, ToolTip),
        ByVal controlTooltipsText As Dictionary(Of Control, String)
    )

        If tooltipsVisible Then
            DisposeAllToolTips(controlTooltips)
        Else
            ShowAllTooltips(controlTooltips, controlTooltipsText)
        End If
    End Sub

    Public Sub ShowAllTooltips(
            ByVal controlTooltips As Dictionary(Of Control, ToolTip),
            ByVal controlTooltipsText As Dictionary(Of Control, String))
        ' This is skipped while any tooltips exist, so repeated calls neither stack a second set
        ' nor hit a duplicate key in Add.
        If controlTooltips.Count = 0 Then
            ' Show all tooltips
            For Each item As KeyValuePair(Of Control, String) In controlTooltipsText
                Dim Container As Control = item.Key
                Dim shortcutText As String = item.Value
                Dim toolTip As New ToolTip()
                ' Hidden controls still get an entry, so DisposeAllToolTips releases their
                ' tooltips too.
                controlTooltips.Add(Container, toolTip)

                ' Check if the container is visible before showing the tooltip
                If Container.Visible Then
                    toolTip.Show(shortcutText, Container, 0, 0, 15000)
                End If
            Next
        End If
    End Sub
    Public Sub DisposeAllToolTips(
                ByVal controlTooltips As Dictionary(Of Control, ToolTip)
                )
        ' Keys are collected first because removing from a Dictionary inside its own For Each
        ' throws. Afterwards the dictionary is empty, which ShowAllTooltips requires.
        Dim containersToRemove As New List(Of Control)

        For Each item As KeyValuePair(Of Control, ToolTip) In controlTooltips
            Dim container As Control = item.Key
            item.Value.Dispose()
            containersToRemove.Add(container)
        Next

        For Each container As Control In containersToRemove
            controlTooltips.Remove(container)
        Next
    End Sub

    ''' <summary>
    ''' Wraps at the last space within breakAt characters and keeps existing line breaks. Example
    ''' with breakAt 10: "hello world again foo" becomes "hello", "world", "again foo". A word
    ''' longer than breakAt stays on one overlong line up to the next space.
    ''' </summary>
    Public Function InsertLineBreakAtNearestWord(ByVal text As String, Optional ByVal breakAt As Integer = 60) As String
        ' If the string is null or shorter than the breakAt value, return it as is
        If String.IsNullOrEmpty(text) OrElse text.Length <= breakAt Then
            Return text
        End If

        Dim result As New Text.StringBuilder()
        Dim i As Integer = 0

        While i < text.Length
            ' If the rest of the text fits within the limit, append it and break
            If i + breakAt >= text.Length Then
                result.Append(text.Substring(i))
                Exit While
            End If

            ' Look for an existing CRLF within the next "breakAt" characters
            Dim crlfIndex As Integer = text.IndexOf(Environment.NewLine, i, Math.Min(breakAt, text.Length - i))

            ' If an existing CRLF is found within the range, break there
            If crlfIndex > -1 AndAlso crlfIndex < i + breakAt Then
                ' The existing line break is copied, and the count restarts after it.
                result.Append(text.Substring(i, crlfIndex - i + Environment.NewLine.Length))
                i = crlfIndex + Environment.NewLine.Length
            Else
                ' Otherwise, find the last space within the range and add a line break there
                Dim breakIndex As Integer = text.LastIndexOf(" ", i + breakAt, breakAt)

                ' If no space is found within this block, find the next space outside the block
                If breakIndex = -1 OrElse breakIndex <= i Then
                    ' Also reached when the only space is at i itself, which would otherwise give
                    ' an empty line.
                    breakIndex = text.IndexOf(" ", i + breakAt)

                    ' If there is no space after breakAt, just append the rest of the text
                    If breakIndex = -1 Then
                        result.Append(text.Substring(i))
                        Exit While
                    End If
                End If

                ' Add a line break at the found space and move to the next segment
                result.Append(text.Substring(i, breakIndex - i).Trim() & Environment.NewLine)
                ' The space is dropped, and the next line starts after it.
                i = breakIndex + 1
            End If
        End While

        ' Trailing CR and LF characters are stripped, so the result never ends in a line break.
        Return result.ToString().TrimEnd(Environment.NewLine.ToCharArray())
    End Function

End Module
