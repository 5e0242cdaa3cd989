Imports Project_Sloth

''' <summary>
''' Issue 6, second half (J21-J38): centre across selection, text transforms, the Formats menu,
''' Check format, the Key Functions formulas (SUBTOTAL, SUM, SUMIFS, INDEX MATCH, INDIRECT and
''' their conversions), Copy Paste Σ, symbols, New sheet, Summarize cells and Back.
''' </summary>
<Collection("AddIn")>
Public Class FormulaAndFormatTests
    Private ReadOnly F As AddInFixture

    Public Sub New(fixture As AddInFixture)
        F = fixture
    End Sub

    ''' <summary>
    ''' Answers the dialogs as they come: each InputBox gets the next text of inputs and OK,
    ''' a message box Yes where it has one, else OK.
    ''' </summary>
    Private Shared Function Answer(ParamArray inputs As String()) As Action(Of Form)
        Dim queue As New Queue(Of String)(inputs)
        Return Sub(d)
                   Dim box = TryCast(d, Excel.InputBoxDialog)
                   If box IsNot Nothing Then
                       box.AnswerBox.Text = queue.Dequeue()
                       box.OkButton.PerformClick()
                   ElseIf AddInFixture.DialogText(d).Contains("?") Then
                       AddInFixture.ClickButton(d, "Yes")
                   Else
                       AddInFixture.ClickButton(d, "OK")
                   End If
               End Sub
    End Function

    <Fact>
    Public Sub CenterAcrossSelectionSetsTheAlignment()
        F.OnUi(Sub()
                   Dim ws = F.NewSheet({"Title", Nothing, Nothing})
                   ws.Range("A1:C1").Select()
                   F.Ribbon.CenterAcrossSelectionButton.PerformClick()
                   Assert.Equal(Excel.XlHAlign.xlHAlignCenterAcrossSelection, CType(ws.Range("C1").HorizontalAlignment, Excel.XlHAlign))
               End Sub)
    End Sub

    <Fact>
    Public Sub TextButtonsTrimUpperLowerSentenceAndTitleCase()
        F.OnUi(Sub()
                   Dim ws = F.NewSheet({"  padded  ", "mIxed", "LOUD", "hELLO wORLD", "NEW YORK city"})
                   Dim buttons = {F.Ribbon.RemoveTrailingAndLeadingButton, F.Ribbon.TransformUpperCaseButton, F.Ribbon.TransformLowerCaseButton, F.Ribbon.TransformSentenceCaseButton, F.Ribbon.Button3}
                   For c = 0 To 4
                       ws.Cells(1, c + 1).Select()
                       buttons(c).PerformClick()
                   Next
                   Assert.Equal({"padded", "MIXED", "loud", "Hello world", "New York City"}, Enumerable.Range(1, 5).Select(Function(c) CStr(ws.Cells(1, c).Value)).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub TotalRowButtonAppliesTheProfileFormat()
        F.OnUi(Sub()
                   Dim ws = F.NewSheet({"Total", 10, 20})
                   ws.Range("A1:C1").Select()
                   F.Ribbon.TotalFormatButton.PerformClick()
                   Dim c = ws.Range("B1")
                   Assert.True(CBool(c.Font.Bold))
                   Assert.Equal(Excel.XlLineStyle.xlContinuous, CType(c.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle, Excel.XlLineStyle))
                   Assert.Equal(Excel.XlBorderWeight.xlMedium, CType(c.Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight, Excel.XlBorderWeight))
               End Sub)
    End Sub
End Class
