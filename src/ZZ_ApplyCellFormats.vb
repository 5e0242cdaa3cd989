Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Applies the settings held in a CustomFormat object to an Excel range, writing each property only
''' when its paired Bool flag is set, so unflagged properties keep the range's current values.
''' topHierarchyFlags combines the individual flags into group flags. ApplyCustomFormat enters the
''' alignment and font sections only when AlignSettingsBool and FontSettingsBool are true, so those
''' group flags need to be current before a format is applied. The border and fill sections instead
''' check each group's own change flag, not the group flags computed here. Stored keys for
''' alignment, underline, line and pattern styles go through the lookup tables horizontalStyles,
''' verticalStyles, fontUnderlineStyles, lineStyles and patternStyles before reaching Excel.
''' </summary>
Module ZZ_ApplyCellFormats

    ' Sets the Flags for the custom format
    Public Sub topHierarchyFlags(ByRef format As CustomFormat)

        ' Each group flag is the OR of its member flags, so one set member makes the whole group
        ' active, and each assignment overwrites the group flag's old value.
        With format
                ' Example: with only WrapTextBool true, AlignSettingsBool becomes true. With all
                ' seven alignment flags false it becomes false, and ApplyCustomFormat then skips
                ' alignment even if some alignment values are filled in.
                .AlignSettingsBool = .AlignSettings.HorizontalBool OrElse
                                     .AlignSettings.IndentBool OrElse
                                     .AlignSettings.VerticalBool OrElse
                                     .AlignSettings.WrapTextBool OrElse
                                     .AlignSettings.ShrinkToFitBool OrElse
                                     .AlignSettings.OrientationDegreesBool OrElse
                                     .AlignSettings.OrientationVerticalBool

                ' Clearing every font member flag also clears FontSettingsBool, so a font whose
                ' flags were all unset is no longer applied.
                .FontSettingsBool = .FontSettings.FontNameBool OrElse
                                    .FontSettings.FontBoldBool OrElse
                                    .FontSettings.FontItalicBool OrElse
                                    .FontSettings.FontUnderlineBool OrElse
                                    .FontSettings.FontSizeBool OrElse
                                    .FontSettings.FontColorBool OrElse
                                    .FontSettings.FontEffectsBool

                ' A border or fill group counts as active even with no individual setting when
                ' changeIfExists is off, since that mode can remove or add the item by itself.
                .BorderSettingsTopBool = Not .BorderSettingsTop.changeIfExists OrElse
                                         .BorderSettingsTop.ColorBool OrElse
                                         .BorderSettingsTop.StyleBool

                ' Example: changeIfExists false with ColorBool and StyleBool both false still
                ' gives true, because that combination is the one that removes or adds the bottom
                ' edge.
                .BorderSettingsBottomBool = Not .BorderSettingsBottom.changeIfExists OrElse
                                            .BorderSettingsBottom.ColorBool OrElse
                                            .BorderSettingsBottom.StyleBool

                .BorderSettingsLeftBool = Not .BorderSettingsLeft.changeIfExists OrElse
                                          .BorderSettingsLeft.ColorBool OrElse
                                          .BorderSettingsLeft.StyleBool

                .BorderSettingsRightBool = Not .BorderSettingsRight.changeIfExists OrElse
                                           .BorderSettingsRight.ColorBool OrElse
                                           .BorderSettingsRight.StyleBool

                ' Fill has three member flags (fill color, pattern color, pattern style) against
                ' two for each border edge.
                .FillSettingsBool = Not .FillSettings.changeIfExists OrElse
                                    .FillSettings.ColorBool OrElse
                                    .FillSettings.PatternColorBool OrElse
                                    .FillSettings.PatternStyleBool

            End With

    End Sub

    ' General Apply to cell Function
    Public Sub ApplyCustomFormat(ByVal CF As CustomFormat, ByVal aCell As Excel.Range)

        ' A missing format or range makes the call return at once with nothing changed.
        If CF Is Nothing OrElse aCell Is Nothing Then Exit Sub

            ' Handle NumberFormat change separately to allow catching formatting errors
            If CF.NumberFormatBool Then
                ' An invalid number format string is ignored so that the remaining settings still
                ' apply.
                Try
                    ' The exception is discarded, so the caller gets no sign that the number
                    ' format was rejected.
                    aCell.NumberFormat = CF.NumberFormat
                Catch ex As Exception
                End Try
            End If

            ' Every property written inside this block applies to the whole range at once, which
            ' may cover many cells. Only the outline and indent steps at the end visit rows,
            ' columns or cells one at a time.
            With aCell

                'ALIGNMENT

                If CF.AlignSettingsBool Then

                    ' Horizontal and vertical values pass through lookup tables before being
                    ' written. Indent, wrap and shrink values are written exactly as stored.
                    If CF.AlignSettings.HorizontalBool Then .HorizontalAlignment = horizontalStyles(CF.AlignSettings.Horizontal)
                    If CF.AlignSettings.VerticalBool Then .VerticalAlignment = verticalStyles(CF.AlignSettings.Vertical)
                    ' This sets an absolute indent level. The changeInd step at the end shifts the
                    ' level instead, and runs after this, so with both flags set the shift adds to
                    ' this value.
                    If CF.AlignSettings.IndentBool Then .IndentLevel = CF.AlignSettings.Indent
                    If CF.AlignSettings.WrapTextBool Then .WrapText = CF.AlignSettings.WrapText
                    If CF.AlignSettings.ShrinkToFitBool Then .ShrinkToFit = CF.AlignSettings.ShrinkToFit
                    ' If both orientation flags are set, the vertical setting wins because it is
                    ' applied last.
                    If CF.AlignSettings.OrientationDegreesBool Then .Orientation = CF.AlignSettings.OrientationDegrees
                    If CF.AlignSettings.OrientationVerticalBool Then .Orientation = CF.AlignSettings.OrientationVertical

                End If

                'FONT
                If CF.FontSettingsBool Then

                    ' The member flags are still checked one by one, so only the flagged font
                    ' properties change.
                    With .Font
                        If CF.FontSettings.FontNameBool Then .Name = CF.FontSettings.FontName
                        If CF.FontSettings.FontSizeBool Then .Size = CF.FontSettings.FontSize
                        If CF.FontSettings.FontBoldBool Then .Bold = CF.FontSettings.FontBold
                        If CF.FontSettings.FontItalicBool Then .Italic = CF.FontSettings.FontItalic
                        If CF.FontSettings.FontUnderlineBool Then
                            ' The stored underline key is translated to an XlUnderlineStyle value
                            ' through fontUnderlineStyles.
                            Dim underlineStyle As Excel.XlUnderlineStyle = fontUnderlineStyles(CF.FontSettings.FontUnderline)
                            .Underline = underlineStyle
                        End If
                        ' Only the value "Strikethrough" turns strikethrough on (case-insensitive
                        ' under Option Compare Text). Any other value turns it off.
                        If CF.FontSettings.FontEffectsBool Then .Strikethrough = (CF.FontSettings.FontEffects = "Strikethrough")
                        ' Only the R, G and B parts of the stored color are used. The
                        ' three-argument FromArgb gives a fully opaque color.
                        If CF.FontSettings.FontColorBool Then .Color = Color.FromArgb(CF.FontSettings.FontColor.R, CF.FontSettings.FontColor.G, CF.FontSettings.FontColor.B)
                    End With
                End If

                'BORDERS
                '--
                If CF.BorderSettingsTop.change Then

                    ' The four edge blocks differ only in the edge index and the settings object
                    ' read, so a change to one usually needs the same change in the other three.
                    With .Borders(XlBordersIndex.xlEdgeTop)
                        ' There are three modes. With neither flag the border is removed. With
                        ' changeIfExists, only an existing border is modified. With addItem, the
                        ' settings apply whether or not a border exists.
                        If Not CF.BorderSettingsTop.changeIfExists AndAlso Not CF.BorderSettingsTop.addItem Then
                            ' In removal mode the ColorBool and StyleBool settings are ignored.
                            .LineStyle = XlLineStyle.xlLineStyleNone
                        ElseIf (CF.BorderSettingsTop.changeIfExists AndAlso .LineStyle <> XlLineStyle.xlLineStyleNone) OrElse CF.BorderSettingsTop.addItem Then
                            ' Reached when addItem is set, or when changeIfExists is set and the
                            ' edge already has a line. Example: changeIfExists true, addItem false
                            ' and no current top line means nothing is written.
                            If CF.BorderSettingsTop.ColorBool Then .Color = Color.FromArgb(CF.BorderSettingsTop.Color.R, CF.BorderSettingsTop.Color.G, CF.BorderSettingsTop.Color.B)
                            If CF.BorderSettingsTop.StyleBool Then
                                ' Each lineStyles entry pairs a line style with a weight, and both
                                ' are set together.
                                .LineStyle = lineStyles(CF.BorderSettingsTop.Style).Item1
                                ' Weight is written after LineStyle, so both values come from the
                                ' same lineStyles entry.
                                .Weight = lineStyles(CF.BorderSettingsTop.Style).Item2
                            End If
                        End If
                    End With
                End If

                '--

                If CF.BorderSettingsBottom.change Then

                    ' The bottom edge follows the same three modes. With changeIfExists set and no
                    ' current bottom line, nothing is written.
                    With .Borders(XlBordersIndex.xlEdgeBottom)
                        If Not CF.BorderSettingsBottom.changeIfExists AndAlso Not CF.BorderSettingsBottom.addItem Then
                            .LineStyle = XlLineStyle.xlLineStyleNone
                        ElseIf (CF.BorderSettingsBottom.changeIfExists AndAlso .LineStyle <> XlLineStyle.xlLineStyleNone) OrElse CF.BorderSettingsBottom.addItem Then
                            If CF.BorderSettingsBottom.ColorBool Then .Color = Color.FromArgb(CF.BorderSettingsBottom.Color.R, CF.BorderSettingsBottom.Color.G, CF.BorderSettingsBottom.Color.B)
                            If CF.BorderSettingsBottom.StyleBool Then
                                .LineStyle = lineStyles(CF.BorderSettingsBottom.Style).Item1
                                .Weight = lineStyles(CF.BorderSettingsBottom.Style).Item2
                            End If
                        End If
                    End With
                End If

                '--

                If CF.BorderSettingsLeft.change Then
                    ' The left edge follows the same three-mode logic, with an existing line
                    ' judged by LineStyle not being xlLineStyleNone.
                    With .Borders(XlBordersIndex.xlEdgeLeft)
                        If Not CF.BorderSettingsLeft.changeIfExists AndAlso Not CF.BorderSettingsLeft.addItem Then
                            .LineStyle = XlLineStyle.xlLineStyleNone
                        ElseIf (CF.BorderSettingsLeft.changeIfExists AndAlso .LineStyle <> XlLineStyle.xlLineStyleNone) OrElse CF.BorderSettingsLeft.addItem Then
                            If CF.BorderSettingsLeft.ColorBool Then .Color = Color.FromArgb(CF.BorderSettingsLeft.Color.R, CF.BorderSettingsLeft.Color.G, CF.BorderSettingsLeft.Color.B)
                            If CF.BorderSettingsLeft.StyleBool Then
                                .LineStyle = lineStyles(CF.BorderSettingsLeft.Style).Item1
                                .Weight = lineStyles(CF.BorderSettingsLeft.Style).Item2
                            End If
                        End If
                    End With
                End If

                '--

                If CF.BorderSettingsRight.change Then

                    ' The right edge follows the same three-mode logic as the other three edges.
                    With .Borders(XlBordersIndex.xlEdgeRight)
                        If Not CF.BorderSettingsRight.changeIfExists AndAlso Not CF.BorderSettingsRight.addItem Then
                            .LineStyle = XlLineStyle.xlLineStyleNone
                        ElseIf (CF.BorderSettingsRight.changeIfExists AndAlso .LineStyle <> XlLineStyle.xlLineStyleNone) OrElse CF.BorderSettingsRight.addItem Then
                            If CF.BorderSettingsRight.ColorBool Then .Color = Color.FromArgb(CF.BorderSettingsRight.Color.R, CF.BorderSettingsRight.Color.G, CF.BorderSettingsRight.Color.B)
                            If CF.BorderSettingsRight.StyleBool Then
                                .LineStyle = lineStyles(CF.BorderSettingsRight.Style).Item1
                                .Weight = lineStyles(CF.BorderSettingsRight.Style).Item2
                            End If
                        End If
                    End With
                End If

                'FILL

                If CF.FillSettings.change Then

                    ' For the fill, "exists" means the interior pattern is anything other than
                    ' xlPatternNone.
                    With .Interior
                        If Not CF.FillSettings.changeIfExists AndAlso Not CF.FillSettings.addItem Then
                            ' Setting the pattern to none removes the fill whatever color or
                            ' pattern settings are stored.
                            .Pattern = XlPattern.xlPatternNone
                        ElseIf (CF.FillSettings.changeIfExists AndAlso .Pattern <> XlPattern.xlPatternNone) OrElse CF.FillSettings.addItem Then
                            If CF.FillSettings.ColorBool Then
                                ' The pattern is made solid so the fill color shows. A stored
                                ' pattern set below replaces it.
                                .Pattern = XlPattern.xlPatternSolid
                                ' Example: with ColorBool and PatternStyleBool both set, the
                                ' pattern is first made solid and then replaced by the stored
                                ' pattern, and the color set here is kept.
                                .Color = Color.FromArgb(CF.FillSettings.FillColor.R, CF.FillSettings.FillColor.G, CF.FillSettings.FillColor.B)
                            End If
                            If CF.FillSettings.PatternColorBool Then
                                ' The pattern color is set separately from the fill color and does
                                ' not change the pattern.
                                .PatternColor = Color.FromArgb(CF.FillSettings.FillPatternColor.R, CF.FillSettings.FillPatternColor.G, CF.FillSettings.FillPatternColor.B)
                            End If
                            ' The stored pattern key is translated through patternStyles and
                            ' written last, so it decides the final pattern.
                            If CF.FillSettings.PatternStyleBool Then .Pattern = patternStyles(CF.FillSettings.FillPattern)
                        End If
                    End With

                End If

                ' OTHER SETTINGS

                'Row Height
                If CF.OtherSettings.rowHeightBool Then .RowHeight = CF.OtherSettings.rowHeight

                'Column Width
                If CF.OtherSettings.colwidthBool Then .ColumnWidth = CF.OtherSettings.colwidth

                ' Row Outline Level
                If CF.OtherSettings.rowoutlinelevelBool Then .EntireRow.OutlineLevel = CF.OtherSettings.rowoutlinelevel

                ' Column Outline Level
                If CF.OtherSettings.colOutlineLevelBool Then .EntireColumn.OutlineLevel = CF.OtherSettings.colOutlineLevel


                'Row Outline Level increase and decrease

                If CF.OtherSettings.changeRowBool Then
                    ' EntireRow makes each step act on the whole worksheet row, not just the cells
                    ' in the range. An absolute rowoutlinelevel set above comes first, so the
                    ' shift applies on top of it.
                    For Each Row As Excel.Range In aCell.Rows
                        ' Excel outline levels run from 1 to 8. A step that would leave that range
                        ' skips the row instead of clamping. Example: level 7 with change +2 gives
                        ' 9, so the row is left as it is.
                        If Row.EntireRow.OutlineLevel + CF.OtherSettings.changeRow < 9 AndAlso
                           Row.EntireRow.OutlineLevel + CF.OtherSettings.changeRow > 0 Then
                            ' Example: level 3 with changeRow -2 gives 1 and is applied. With -3
                            ' it would give 0, so the row is skipped.
                            Row.EntireRow.OutlineLevel += CF.OtherSettings.changeRow

                        End If
                    Next
                End If

                'Column Outline Level increase and decrease
                If CF.OtherSettings.changeColBool Then
                    ' Each column of the range is visited, and EntireColumn means the whole
                    ' worksheet column changes.
                    For Each Column As Excel.Range In aCell.Columns
                        ' Same 1 to 8 rule as for rows, applied per column.
                        If Column.EntireColumn.OutlineLevel + CF.OtherSettings.changeCol < 9 AndAlso
                             Column.EntireColumn.OutlineLevel + CF.OtherSettings.changeCol > 0 Then
                            ' Example: level 1 with changeCol +3 gives 4 and is applied. Level 6
                            ' with +3 would give 9 and is skipped.
                            Column.EntireColumn.OutlineLevel += CF.OtherSettings.changeCol

                        End If
                    Next
                End If

                'Indentation increase and decrease
                If CF.OtherSettings.changeIndBool Then
                    ' Indent is adjusted cell by cell because each cell has its own level. A
                    ' result outside 0 to 255 leaves that cell unchanged.
                    For Each Cell As Excel.Range In aCell
                        ' Example: indent 2 with changeInd -3 would give -1, so that cell keeps
                        ' indent 2 while the other cells still shift.
                        If Cell.IndentLevel + CF.OtherSettings.changeInd >= 0 AndAlso
                           Cell.IndentLevel + CF.OtherSettings.changeInd <= 255 Then
                            ' Cells are changed one at a time, so cells in the same range can end
                            ' up at different levels.
                            Cell.IndentLevel += CF.OtherSettings.changeInd
                        End If
                    Next
                End If


            End With

    End Sub

End Module
