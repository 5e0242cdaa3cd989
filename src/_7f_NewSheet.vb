' Inserts a worksheet after the active one and applies the active profile's gridline and cell
' format settings to it.
Imports Excel = Microsoft.Office.Interop.Excel

Module _7f_NewSheet

    Public Sub AddNewSheet()

        Try

            Dim newWBapp As Excel.Application = Globals.ThisAddIn.Application
            Dim newWB As Excel.Workbook = newWBapp.ActiveWorkbook
            Dim nowSheet As Excel.Worksheet = newWBapp.ActiveSheet

            ' Create the new sheet
            nowSheet.Select()
            ' The active sheet is passed as After, so the new sheet lands just to its right and
            ' becomes active, which is why ActiveWindow then affects it.
            Dim newWS As Excel.Worksheet = newWB.Worksheets.Add(, nowSheet)
            Globals.ThisAddIn.Application.ActiveWindow.DisplayGridlines = Globals.ThisAddIn.activeProfileOtherSettings.sheetSettings.gridLines

            ' Format cells with profile formatting custom
            With newWS

                For i = 0 To Globals.ThisAddIn.activeProfileOtherSettings.sheetSettings.cf.Count - 1

                    Dim cf As CustomFormat = Globals.ThisAddIn.activeProfileOtherSettings.sheetSettings.cf(i)

                    ' The first format covers the whole sheet, and later ones target the range
                    ' named by customFormatName.
                    If i = 0 Then
                        ZZ_ApplyCellFormats.ApplyCustomFormat(cf, .Cells)
                    Else
                        ZZ_ApplyCellFormats.ApplyCustomFormat(cf, .Range(cf.customFormatName))
                    End If
                Next

            End With

        Catch ex As Exception

            GeneralErrorBox(ex)

        End Try

    End Sub

End Module
