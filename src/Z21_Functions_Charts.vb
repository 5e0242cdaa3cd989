Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Module Z21_Functions_Charts

    ''' <summary>
    ''' True when the chart is built on a PivotTable. A plain chart has no PivotLayout; where reading
    ''' it fails, the chart is taken as a plain one.
    ''' </summary>
    Public Function IsPivotChart(ByVal aChart As Excel.Chart) As Boolean
        Try
            Return aChart.PivotLayout IsNot Nothing
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the chart has a primary value or category axis. Pie and doughnut charts have none,
    ''' and asking them for an axis throws, which also gives False.
    ''' </summary>
    Public Function CheckPrimaryAxisBool(ByVal aChart As Excel.Chart) As Boolean
        Try
            Return aChart.HasAxis(XlAxisType.xlValue, XlAxisGroup.xlPrimary) OrElse aChart.HasAxis(XlAxisType.xlCategory, XlAxisGroup.xlPrimary)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Splits "=SERIES(name,categories,values,order)" into exactly four parts, each as it stands in
    ''' the formula (an empty part gives ""). Commas inside quoted sheet names ('My, Sheet'!A1),
    ''' text in double quotes, literal arrays {1,2,3} and multi-area references in parentheses
    ''' (Sheet1!$A$1:$A$3,Sheet1!$A$5:$A$7) do not split. A fifth part (bubble sizes) is left off.
    ''' Text that is not a series formula throws an ArgumentException.
    ''' </summary>
    Public Function SplitChartFormula(ByVal seriesFormula As String) As List(Of String)
        Dim startPos As Integer = seriesFormula.IndexOf("SERIES(", StringComparison.OrdinalIgnoreCase)
        Dim endPos As Integer = seriesFormula.LastIndexOf(")")
        If startPos < 0 OrElse endPos < startPos + 7 Then Throw New ArgumentException("Not a series formula: " & seriesFormula)

        Dim body As String = seriesFormula.Substring(startPos + 7, endPos - startPos - 7)
        Dim parts As New List(Of String)
        Dim current As New System.Text.StringBuilder
        Dim inSingle As Boolean = False
        Dim inDouble As Boolean = False
        Dim depth As Integer = 0

        For Each c As Char In body
            ' A doubled quote ('' or "") toggles twice, so escaped quotes keep the state.
            If c = "'"c AndAlso Not inDouble Then
                inSingle = Not inSingle
            ElseIf c = """"c AndAlso Not inSingle Then
                inDouble = Not inDouble
            ElseIf Not inSingle AndAlso Not inDouble Then
                If c = "("c OrElse c = "{"c Then
                    depth += 1
                ElseIf c = ")"c OrElse c = "}"c Then
                    depth -= 1
                ElseIf c = ","c AndAlso depth = 0 Then
                    parts.Add(current.ToString())
                    current.Clear()
                    Continue For
                End If
            End If
            current.Append(c)
        Next
        parts.Add(current.ToString())

        While parts.Count < 4
            parts.Add("")
        End While
        Return parts.GetRange(0, 4)
    End Function

    ''' <summary>
    ''' The name, category (X values) and values parts of series seriesIndex (1-based) of the
    ''' chart, as they stand in its series formula.
    ''' </summary>
    Public Function ProcessChartFormula(ByVal aChart As Excel.Chart, ByVal seriesIndex As Integer) As Tuple(Of String, String, String)
        Dim aSeries As Excel.Series = aChart.SeriesCollection(seriesIndex)
        Dim parts As List(Of String) = SplitChartFormula(aSeries.Formula)
        ReleaseComObjects(aSeries)
        Return Tuple.Create(parts(0), parts(1), parts(2))
    End Function

    ''' <summary>
    ''' The part of myChart that an element type of the settings form edits. Gridlines gives the
    ''' chart-wide MajorGrid; None and any other type give Nothing.
    ''' </summary>
    Public Function GetChartClassElement(ByVal myChart As CustomChartFormat, ByVal elementType As FormatSettings.ChartElementType) As Object
        Select Case elementType
            Case FormatSettings.ChartElementType.Title
                Return myChart.Title
            Case FormatSettings.ChartElementType.ChartArea
                Return myChart.ChartArea
            Case FormatSettings.ChartElementType.PlotArea
                Return myChart.PlotArea
            Case FormatSettings.ChartElementType.Legend
                Return myChart.ChartLegend
            Case FormatSettings.ChartElementType.VerticalPrimaryAxis
                Return myChart.VerticalPrimaryAxis
            Case FormatSettings.ChartElementType.HorizontalPrimaryAxis
                Return myChart.HorizontalPrimaryAxis
            Case FormatSettings.ChartElementType.VerticalPrimaryAxisTitle
                Return myChart.VerticalPrimaryAxisTitle
            Case FormatSettings.ChartElementType.HorizontalPrimaryAxisTitle
                Return myChart.HorizontalPrimaryAxisTitle
            Case FormatSettings.ChartElementType.VerticalSecondaryAxis
                Return myChart.VerticalSecondaryAxis
            Case FormatSettings.ChartElementType.HorizontalSecondaryAxis
                Return myChart.HorizontalSecondaryAxis
            Case FormatSettings.ChartElementType.VerticalSecondaryAxisTitle
                Return myChart.VerticalSecondaryAxisTitle
            Case FormatSettings.ChartElementType.HorizontalSecondaryAxisTitle
                Return myChart.HorizontalSecondaryAxisTitle
            Case FormatSettings.ChartElementType.Gridlines
                Return myChart.MajorGrid
            Case Else
                Return Nothing
        End Select
    End Function

End Module
