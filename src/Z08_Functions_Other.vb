' Helpers for an Excel add-in that switch a fast batch mode, read the assembly version, list the
' workbook's defined names, find open workbooks, save user profiles as JSON settings, and name
' enum members by position. Option Compare Text makes string equality here case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Module Z08_Functions_Other

    ''' <summary>
    ''' True turns off events, recalculation, redraw, alerts and link prompts, and False turns them
    ''' back on, so callers wrap batch work in a True call and then a False call.
    ''' </summary>
    Public Sub OptimizedMode(enable As Boolean)
        Try
            With Globals.ThisAddIn.Application
                .EnableEvents = Not enable
                .Calculation = If(enable = True, XlCalculation.xlCalculationManual, XlCalculation.xlCalculationAutomatic)
                .ScreenUpdating = Not enable
                .DisplayAlerts = Not enable
                .AskToUpdateLinks = Not enable
            End With
        Catch exception As Exception

        End Try
    End Sub


    Public Function GetCurrentVersion() As Version
        Return Reflection.Assembly.GetExecutingAssembly().GetName().Version
    End Function


    Public Sub LoadNamesList(ByRef nlist As List(Of String))
        Try
            nlist.Clear()

            Dim wb As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook

            ' If there are 10000 or more names, the list stays empty, and so it does on any error.
            If wb.Names.Count < 10000 Then
                For Each N As Excel.Name In wb.Names
                    nlist.Add(N.Name)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub


    Public Function IsWorkbookOpen(fileName As String) As Boolean
        For Each wb As Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
            ' This compares full paths, so a bare file name never matches.
            If wb.FullName = fileName Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Sub SaveJsonFormats()
        'save Json formats
        My.Settings.CustomFormatsUserprofilesJSON = Newtonsoft.Json.JsonConvert.SerializeObject(Globals.ThisAddIn.UserProfiles)
        My.Settings.Save()
    End Sub

    Public Function GetEnumNameByIndex(Of T)(index As Integer) As String
        Dim enumNames As String() = [Enum].GetNames(GetType(T))
        ' The index is a position in GetNames order, not a value: for members valued 0, 5, 9,
        ' index 1 returns the member valued 5.
        If index >= 0 AndAlso index < enumNames.Length Then
            Return enumNames(index)
        Else
            Throw New ArgumentOutOfRangeException("index", "The provided index Is out of range for the enumeration.")
        End If
    End Function

End Module
