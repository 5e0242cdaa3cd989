' Loads a pivot table's row and column fields into the form's list views, lists and outline combo
' boxes, and inspects the pivot to choose which conversion approaches to offer. Column fields are
' listed in sorted order, and each one's original position is recorded beside it.
' CheckForMeasuresInPivot reads counts, data-field functions and the OLAP flag from the shared
' pivot reference pt and sets the approach combo box and column checkbox from them.
' ProcessPivotFields marks fields whose captions derive from other fields and reports through
' stopBool whether SUMIFS conversion must fall back to values. Option Compare Text makes the = and
' <> string comparisons here ignore case.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Partial Public Class ConvertPivot
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable

    ''' <summary>
    ''' The count check uses the class-level pt, not the field passed in, so with three row fields
    ''' only Level 1 and Level 2 reach verticalCB.
    ''' </summary>
    Private Sub AddRowFieldToListView(pivotfield As Excel.PivotField, counter As Integer)
        Dim label As String = "Level " & counter
        Dim lvi As New ListViewItem(label)
        Dim text As String = pivotfield.Caption.ToString

        lvi.SubItems.Add(text)
        RowFieldList.Add(text)
        If counter < pt.RowFields.Count Then
            verticalCB.Items.Add("Level " & counter)
        End If
        lvi.SubItems.Add("Subtotal Row")
        ListView1.Items.Add(lvi)

    End Sub

    Private Sub PopulateColumnFields(pt As Excel.PivotTable)
        horizontalCB.Items.Add("No outline groups")
        ColFieldList = New List(Of String)
        OriginalColumnIndexList = New List(Of Integer)
        ' originalIndex is the 1-based position of the first column field with the same caption,
        ' or Count+1 if none matches. For example, captions A,B,C sorted to C,A,B record 3,1,2.
        Dim colFields = GetSortedFields(pt.ColumnFields)
        For Each field2 In colFields
            Dim originalIndex As Integer = 1
            For Each combinedField As Excel.PivotField In pt.ColumnFields
                If combinedField.Caption = field2.Caption Then
                    Exit For
                Else
                    originalIndex += 1
                End If
            Next
            OriginalColumnIndexList.Add(originalIndex)
            ' counter is the position in sorted order, so list view labels follow the sorted
            ' sequence and not the original positions.
            AddColumnFieldToListView(field2, OriginalColumnIndexList.Count)
        Next
        colFields.Clear()
    End Sub

    Private Sub AddColumnFieldToListView(pivotfield As Excel.PivotField, counter As Integer)
        Dim label As String = "Level " & counter
        Dim lvi As New ListViewItem(label)
        lvi.SubItems.Add(pivotfield.Caption.ToString)
        lvi.SubItems.Add("No outline")

        ColFieldList.Add(pivotfield.Caption.ToString)
        ListView2.Items.Add(lvi)

        ' & binds more loosely than +, so counter+1 is added first. With three column fields,
        ' horizontalCB gets Level 2 and Level 3 after "No outline groups".
        If counter < pt.ColumnFields.Count Then
            horizontalCB.Items.Add("Level " & counter + 1)
        End If


    End Sub

    Sub CheckForMeasuresInPivot()
        dataFieldOrientation = pt.DataPivotField.Orientation
        colChk.Enabled = True
        dataFieldCt = pt.DataFields.count
        rowFieldCt = pt.RowFields.count
        colFieldCt = pt.ColumnFields.count
        conversionApproachCB.Enabled = True
        ' If Position throws, the error is swallowed and valPos keeps whatever value it held
        ' before.
        Try
            valPos = pt.DataPivotField.Position - 1
        Catch ex As Exception
            Dim test As Exception = ex
        End Try


        For df = 1 To dataFieldCt
            Dim fieldName As String = pt.DataFields(df).caption
            Dim fieldFunction As Excel.XlConsolidationFunction = CType(pt.DataFields(df), Excel.PivotField).Function
            ' notAllowedMeasure is set by any measure that is not Sum or Count, and it is never
            ' cleared here.
            If fieldFunction <> Excel.XlConsolidationFunction.xlSum AndAlso fieldFunction <> Excel.XlConsolidationFunction.xlCount Then
                notAllowedMeasure = True
            End If
        Next

        Try
            IsOlap = pt.PivotCache.OLAP
            ' OLAP pivots get values or cube formulas, defaulting to cube formulas. Other pivots
            ' get three options, defaulting to values. If reading OLAP throws, the combo box items
            ' stay as they were.
            If IsOlap = True Then
                conversionApproachCB.Items.Clear()
                conversionApproachCB.Items.Add("Values / no formulas")
                conversionApproachCB.Items.Add("Cube formulas")
                conversionApproachCB.SelectedIndex = 1

            Else
                conversionApproachCB.Items.Clear()
                conversionApproachCB.Items.Add("Values / no formulas")
                conversionApproachCB.Items.Add("SUMIFS formulas (beta)")
                conversionApproachCB.Items.Add("GETPIVOTDATA formulas (beta)")
                conversionApproachCB.SelectedIndex = 0
            End If
        Catch ex As Exception
            Dim er As Exception = ex
        End Try


        ' Orientation 2 is xlColumnField, meaning values run across columns. Either that or
        ' pivotCase 2 locks the approach to its default and turns off the column option.
        If dataFieldOrientation = "2" OrElse pivotCase = 2 Then
            conversionApproachCB.Enabled = False
            colChk.Checked = False
            colChk.Enabled = False
            horizontalHierarchy = 0

            If IsOlap Then conversionApproachCB.SelectedIndex = 1 Else conversionApproachCB.SelectedIndex = 0
            ' When only pivotCase 2 applies, the user may still pick an approach.
            If pivotCase = 2 AndAlso dataFieldOrientation <> "2" Then conversionApproachCB.Enabled = True
        ElseIf dataFieldOrientation = "1" Then

        End If
    End Sub

    ''' <summary>
    ''' Returns the last double-quoted argument with doubled quotes collapsed, for example the
    ''' formula CUBESET("C","[S]","Total ""Q""") yields Total "Q". When no quoted text is found, it
    ''' returns "Invalid input".
    ''' </summary>
    Public Function ParseCubeSetTotal(cubeSetFormula As String) As String
        Dim subtotalCaption As String = ""
        ' Regular expression pattern to match quoted strings
        Dim pattern As String = """([^""]|"""")*"""
        Dim matches As MatchCollection = Regex.Matches(cubeSetFormula, pattern)
        If matches.Count > 0 Then
            subtotalCaption = matches(matches.Count - 1).Value
            subtotalCaption = subtotalCaption.Substring(1, subtotalCaption.Length - 2) ' Remove quotes
            subtotalCaption = subtotalCaption.Replace("""""", """") ' Replace two consecutive quotes with one
        Else
            subtotalCaption = "Invalid input"
        End If
        Return subtotalCaption
    End Function

    ''' <summary>
    ''' Returns False as soon as any dictionary key appears in either list. An empty dictionary
    ''' always gives True.
    ''' </summary>
    Public Function NoOverlap(dict As Dictionary(Of String, String), list1 As List(Of String), list2 As List(Of String)) As Boolean
        Dim allItems As New List(Of String)(list1)
        allItems.AddRange(list2)

        For Each item As String In dict.Keys
            If allItems.Contains(item) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Fields are looked up by caption in the row or column collection. dataTypeField and
    ''' isCalculatedField are appended in fieldList order, so isCalculatedField(fieldIdx) lines up
    ''' only if that list arrives empty.
    ''' </summary>
    Public Sub ProcessPivotFields(pt As Excel.PivotTable, fieldList As List(Of String), pivotFieldNamesDict As Dictionary(Of String, String), dataTypeField As List(Of String), isCalculatedField As List(Of Boolean), IsOlap As Boolean, isRowField As Boolean, ByRef stopBool As Boolean)
        Dim fieldNamesDict As New Dictionary(Of String, String)
        For fieldIdx As Integer = 0 To fieldList.Count - 1
            Dim field As Excel.PivotField = If(isRowField, pt.RowFields(fieldList(fieldIdx)), pt.ColumnFields(fieldList(fieldIdx)))
            Dim fieldName As String = field.Caption
            dataTypeField.Add(If(field.DataType = Excel.XlPivotFieldDataType.xlDate, "date", If(field.DataType = Excel.XlPivotFieldDataType.xlNumber, "number", "text")))
            isCalculatedField.Add(False)
            For Each s As String In pivotFieldNamesDict.Keys

                Dim checkStr As String = If(IsOlap, s, "(" & s & ")")
                ' AndAlso binds tighter than OrElse. OLAP captions must start with the key, while
                ' other captions must contain it in parentheses, for example "Months (Date)" for
                ' key Date. The length check in the next line excludes an exact match.
                If IsOlap AndAlso fieldName.StartsWith(checkStr) OrElse Not IsOlap AndAlso fieldName.Contains(checkStr) Then
                    If fieldName.Length > s.Length Then
                        isCalculatedField(fieldIdx) = True
                        If Not fieldNamesDict.ContainsKey(s) Then fieldNamesDict.Add(s, s)

                    End If
                End If
            Next
        Next
        Dim allBaseFieldsPresent As Boolean = True

        ' Check if any fields in fieldNamesDict are missing from fieldList
        If SUMIFSBool AndAlso fieldNamesDict.Keys.Count > 0 Then
            For Each fieldName As String In fieldNamesDict.Keys
                If Not fieldList.Contains(fieldName) Then
                    allBaseFieldsPresent = False
                    Exit For
                End If
            Next
        End If

        If allBaseFieldsPresent = True Then
            stopBool = False
            Return
        Else
            stopBool = True
            ShowWarningBox("Your PivotTable contains automatically generated date fields, but the original date field is missing, which is required for SUMIFS conversion." & TwoLines() & "The PivotTable will be converted to values instead.", "SUMIFS Conversion Not Possible", Nothing)
        End If

    End Sub


End Class
