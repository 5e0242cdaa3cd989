' Breaks the active Excel cell's formula into a tree of nested sub-expressions, each showing its
' evaluated value and referenced range, and highlights the selected part within the formula text.
' AddNodesToTreeView recursively calls ParseFormula, which splits at the lowest-precedence
' top-level operator or else at function arguments and records each piece's 1-based position.
' EvaluateFormulaAndCreateSubItems and AddRngInfo then fill in the value and a NodeTagData tag.
' Selecting a node highlights that position and selects its range, and Right on a leaf drills into
' the cell its range points to. Option Compare Text makes the =, <> and Select Case string tests
' case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports Syncfusion.Windows.Forms.Tools.MultiColumnTreeView
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports System.Environment

Public Class FormulaNavigator

    ''' <summary>
    ''' Created in Form2_Load after the tree is filled. The column-resize handler calls it
    ''' unguarded, while the ResizeEnd handler uses it only once isloaded is True.
    ''' </summary>
    Private listViewResizer As Z111_ListViewResizer(Of MultiColumnTreeView)
    Private aApp As Excel.Application = Nothing
    ''' <summary>
    ''' Formula most recently passed to SetupTreeView, without its "=". AddRngInfo copies it into
    ''' each new tag, and it is shown in RichTextBox1 on selection; positions stored in the tags are
    ''' 1-based offsets into this text.
    ''' </summary>
    Private iFormula As String = ""
    Private initialRng As Excel.Range = Globals.ThisAddIn.Application.ActiveCell
    ''' <summary>
    ''' Set only after listViewResizer exists, so ResizeEnd cannot reach a resizer that is still
    ''' Nothing.
    ''' </summary>
    Private isloaded As Boolean
    Private firstLoad As Boolean = True
    ''' <summary>
    ''' Active workbook and sheet names captured at load. CreateAndAddAddress compares every found
    ''' reference against them to choose how its address is written.
    ''' </summary>
    Private awbName As String = String.Empty
    Private awsName As String = String.Empty

    ''' <summary>
    ''' ToolTip instances per control for the shortcut overlay, disposed by disposeTimer_Tick and
    ''' handed to CommonClosingProceduresWF on closing. controlTooltipsText holds the shortcut text
    ''' per control and is filled by InitializeTooltips.
    ''' </summary>
    Private controlTooltips As New Dictionary(Of Control, ToolTip)()
    Private controlTooltipsText As New Dictionary(Of Control, String)()
    Private tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Hover help for the four buttons, separate from the shortcut overlay.
    ''' </summary>
    Dim buttonToolTip As New ToolTip()

    ''' <summary>
    ''' Captures the workbook and sheet names before building the tree, because address formatting
    ''' in AddRngInfo compares against them. Any exception closes the form and then reports the
    ''' error.
    ''' </summary>
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            aApp = Globals.ThisAddIn.Application


            Dim aCell As Excel.Range = Globals.ThisAddIn.Application.ActiveCell

            ' Without an active cell the form stays open with an empty tree.
            If aCell Is Nothing Then
                Exit Sub
            End If


            awbName = aApp.ActiveWorkbook.Name
            awsName = aApp.ActiveSheet.name

            PopulateLastCell()
            LoadNamesList(Globals.ThisAddIn.namesList)
            SetupTreeView(aCell, Me.MultiColumnTreeView1)
            SetColumnWidths(MultiColumnTreeView1)

            ' The box first shows the locale formula with its "=". Selecting a node later replaces
            ' it with the tag's formula, which has no "=" and matches the positions stored in the
            ' tags.
            RichTextBox1.Text = aCell.FormulaLocal

            ' Relabels the whole tree with shortened descriptions now that every tag carries its
            ' own formula.
            If MultiColumnTreeView1.Nodes.Count > 0 Then
                changeDescription(MultiColumnTreeView1.Nodes(0))
            End If

            listViewResizer = New Z111_ListViewResizer(Of MultiColumnTreeView)(MultiColumnTreeView1)

            isloaded = True
            ExplainButtonImage(ExplainButton)
            WSButtonImage(GoToWSButton)
            KeyBoardButtonImage(ShowShortcutsButton)

            InitializeTooltips()

            MultiColumnTreeView1.Focus()

            MultiColumnTreeView1.Select()
            firstLoad = False

        Catch ex As Exception
            Me.Close()
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' After ResizeTreeViewColumnsProportionally adjusts the columns, listViewResizer.UpdateRatios
    ''' is called with the new widths already in place.
    ''' </summary>
    Private Sub MultiColumnTreeView1_TreeViewColumnResized(sender As Object, e As TreeViewColumnResizedEventArgs) Handles MultiColumnTreeView1.ColumnResized
        ResizeTreeViewColumnsProportionally(CType(sender, MultiColumnTreeView), e)
        listViewResizer.UpdateRatios()
    End Sub

    ''' <summary>
    ''' Handles ResizeEnd, so columns are recomputed once when a drag finishes rather than on every
    ''' intermediate size.
    ''' </summary>
    Private Sub UserControl1_Resize(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        If isloaded Then
            listViewResizer.ResizeColumns()
        End If
    End Sub

    ''' <summary>
    ''' Turns a cell's formula into a subtree: a new root when parentNode is Nothing, otherwise a
    ''' child of the drilled node, which is then expanded. Line breaks are removed first so the
    ''' stored positions match the single-line text shown later. Cells without a formula, or whose
    ''' formula exceeds 2083 characters, show a warning and add nothing.
    ''' </summary>
    Private Sub SetupTreeView(activeCell As Excel.Range, treeView As MultiColumnTreeView, Optional parentNode As TreeNodeAdv = Nothing)
        Dim formula As String = activeCell.Formula
        formula = formula.Replace(Environment.NewLine, "").Replace(vbLf, "")

        If String.IsNullOrEmpty(formula) OrElse Not formula.StartsWith("=") OrElse formula.Length <= 1 Then
            ShowWarningBox("No formula to drill down further.", "Explore Formula", Nothing)
            Exit Sub
        End If

        If formula.Length > 2083 Then
            ShowWarningBox("Drill down not possible due to a too long formula.", "Explore Formula", Nothing)
            Exit Sub
        End If

        ' iFormula must be set before any nodes are built, because AddRngInfo copies it into every
        ' tag created below.
        formula = formula.Substring(1) ' Remove the leading "="
        Me.iFormula = formula

        ' Relative A1 address without $ signs, e.g. B7.
        Dim cellAddress As String = activeCell.Address(False, False, Excel.XlReferenceStyle.xlA1)

        Dim newNode As TreeNodeAdv
        If parentNode Is Nothing Then
            newNode = AddRootNode(treeView, cellAddress, formula)
        Else
            newNode = AddChildNode(parentNode, cellAddress, formula)
            newNode.Parent.Expand()
        End If

        ' For a root, building starts at the "Initial selection" node; for a drill-down, it starts
        ' at the new formula child.
        AddNodesToTreeView(newNode)
    End Sub

    ''' <summary>
    ''' Builds the top node, labelled with the cell address, plus one child holding the whole
    ''' formula. The root gets the formula's value and the address as sub-items. Both start with
    ''' fPos "1", the start of the formula text; since NodeTagData is a structure, each Tag holds
    ''' its own boxed copy.
    ''' </summary>
    Private Function AddRootNode(treeView As MultiColumnTreeView, cellAddress As String, formula As String) As TreeNodeAdv
        Dim rootNode = treeView.Nodes.Add($"Initial selection: {cellAddress}")

        formula = formula.Replace(Environment.NewLine, "")

        Dim childNode = rootNode.Nodes.Add(formula)

        Dim evaluatedFormulaSubItem = EvaluateFormulaAndCreateSubItems(formula).Item1
        Dim referencedRangeSubItem As New TreeNodeAdvSubItem(cellAddress)

        rootNode.SubItems.Add(evaluatedFormulaSubItem)
        rootNode.SubItems.Add(referencedRangeSubItem)

        Dim data As New NodeTagData
        data.fPos = "1"

        rootNode.Tag = data
        childNode.Tag = data

        Return rootNode
    End Function

    ''' <summary>
    ''' Per-node tag. fPos is the 1-based start of the node's text inside formula and fLength is
    ''' that text's length; both are kept as strings and converted where used. Range is set only
    ''' when the text resolves to a name or to a single reference. shortDescription holds the node's
    ''' own formula for changeDescription. Because this is a structure, the tag must be reassigned
    ''' after every change.
    ''' </summary>
    Private Structure NodeTagData
        Public Workbook As Excel.Workbook
        Public WorkSheet As Excel.Worksheet
        Public Range As Excel.Range
        Public fPos As String
        Public fLength As String
        Public formula As String
        Public shortDescription As String
    End Structure

    ''' <summary>
    ''' Adds the drilled cell's formula as a child of the drilled node. The formula's value and
    ''' Item2 of the evaluation, which EvaluateFormulaAndCreateSubItems returns as an empty string,
    ''' go onto the parent node as sub-items, not onto the new child.
    ''' </summary>
    Private Function AddChildNode(parentNode As TreeNodeAdv, cellAddress As String, formula As String) As TreeNodeAdv
        Dim data As New NodeTagData
        data.fPos = "1"

        formula = formula.Replace(Environment.NewLine, "")

        Dim childNode = parentNode.Nodes.Add(formula)
        childNode.Tag = data

        Dim evaluationResult = EvaluateFormulaAndCreateSubItems(formula)
        Dim referencedRangeSubItem As New TreeNodeAdvSubItem(evaluationResult.Item2)

        parentNode.SubItems.Add(evaluationResult.Item1)
        parentNode.SubItems.Add(referencedRangeSubItem)

        Return childNode
    End Function

    ''' <summary>
    ''' Expands a leaf into the formula of the first cell of its tag's Range, then refreshes every
    ''' description from the root. Nodes without a Range, or that already have children, are left
    ''' unchanged. Errors are reported without closing the form.
    ''' </summary>
    Private Sub DrillDown()
        Try
            Dim node As TreeNodeAdv = MultiColumnTreeView1.SelectedNode

            Dim data As NodeTagData = If(MultiColumnTreeView1.SelectedNode.Tag, New NodeTagData)

            Dim rng As Excel.Range = data.Range

            If node.Nodes.Count = 0 AndAlso node IsNot Nothing AndAlso rng IsNot Nothing Then
                ' Only the top-left cell is followed, so a reference such as B2:C5 drills into B2.
                rng = rng.Cells(1, 1)

                SetupTreeView(rng, MultiColumnTreeView1, node)

                If MultiColumnTreeView1.Nodes.Count > 0 Then
                    changeDescription(MultiColumnTreeView1.Nodes(0))
                End If
            End If
        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Splits the tree width 50/24/24 between the text column and the two sub-item columns. For
    ''' example, 800 pixels gives 400, 192 and 192, leaving a little space unused.
    ''' </summary>
    Private Sub SetColumnWidths(treeView As MultiColumnTreeView)
        Dim totalWidth As Integer = treeView.Width

        treeView.Columns(0).Width = totalWidth * 0.5
        treeView.Columns(1).Width = totalWidth * 0.24
        treeView.Columns(2).Width = totalWidth * 0.24
    End Sub
    ''' <summary>
    ''' Evaluates a formula given without "=" through Excel. Returns the value sub-item, an empty
    ''' Item2, and Item3 from PartFormulaCheck, e.g. "SUM" for "SUM(1,2)". The text first goes
    ''' through ConvertIndirectToFormula inside a 1x1 array, then is wrapped in IFERROR with the
    ''' "__ERR__" marker, so an error result arrives as a known string.
    ''' </summary>
    Public Function EvaluateFormulaAndCreateSubItems(formula As String) As Tuple(Of TreeNodeAdvSubItem, String, String)
        Dim evaluationResult As New TreeNodeAdvSubItem
        Dim shortDescr As String = String.Empty
        Dim retNode As String = String.Empty

        Dim startPos As Integer = 0
        Dim iXE10formula(0, 0) As Object
        iXE10formula(0, 0) = "=" & formula
        ConvertIndirectToFormula(iXE10formula, startPos)
        formula = iXE10formula(0, 0)
        formula = formula.Substring(1)
        Dim iFEformula As String = $"IFERROR({formula}, ""__ERR__"")"

        Dim app As Excel.Application = Globals.ThisAddIn.Application

        Dim iEvaluate As Object

        ' Texts under 254 characters go straight to Application.Evaluate. Longer ones are made
        ' absolute with AllRefsAbsolute and passed to AdvancedEvaluate.
        If iFEformula.Length < 254 Then
            iEvaluate = app.Evaluate(iFEformula)
        Else

            iFEformula = AllRefsAbsolute("=" & iFEformula, True).Item1
            iEvaluate = AdvancedEvaluate(iFEformula, app)

        End If

        ' On the marker, the bare formula is evaluated again to obtain its error value, which is
        ' converted with CInt and turned into text by GetErrorDescription. A Range result leaves
        ' the text empty.
        If TypeOf iEvaluate Is String AndAlso CStr(iEvaluate) = "__ERR__" Then

            If formula.Length < 254 Then
                iEvaluate = app.Evaluate(formula)
            Else
                iEvaluate = AdvancedEvaluate(AllRefsAbsolute("=" & formula, True).Item1.ToString, app)
            End If

            If Not TypeOf iEvaluate Is Excel.Range Then
                Dim errorCode As Integer = CInt(iEvaluate)
                evaluationResult.Text = GetErrorDescription(CStr(errorCode))
            End If
        ElseIf TypeOf iEvaluate Is Boolean OrElse TypeOf iEvaluate Is String Then
            evaluationResult.Text = iEvaluate.ToString()
        ElseIf TypeOf iEvaluate Is Array Then
            evaluationResult.Text = "<array>"
        ElseIf Double.TryParse(CStr(iEvaluate), 0) Then
            evaluationResult.Text = Math.Round(CDbl(iEvaluate), 3).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Else
            evaluationResult.Text = "<array>"
        End If


        ' Item3 is the function name when the whole formula is a single call, otherwise empty.
        Dim shortFormula As String = PartFormulaCheck(formula)

        If Not shortFormula = "" Then
            retNode = shortFormula
            retNode = retNode.Replace(Environment.NewLine, "")
        End If

        Return Tuple.Create(evaluationResult, shortDescr, retNode)
    End Function

    ''' <summary>
    ''' Recursively relabels a node and its descendants from the shortDescription in their tags. A
    ''' formula that is a single call, like "SUM(A1,B1)", is shown as "SUM"; anything else is shown
    ''' as its full formula. Nodes with an empty description keep their current text.
    ''' </summary>
    Private Sub changeDescription(node As TreeNodeAdv)

        Dim description As String = node.Tag.shortdescription
        Dim shortFormula As String = PartFormulaCheck(description)

        If shortFormula = "" Then
            shortFormula = description
        End If

        If Not String.IsNullOrEmpty(shortFormula) Then

            shortFormula = shortFormula.Replace(Environment.NewLine, "")

            node.Text = shortFormula
        End If

        For i = 0 To node.Nodes.Count - 1
            changeDescription(node.Nodes(i))
        Next
    End Sub

    ''' <summary>
    ''' Recursively builds the tree below node. ParseFormula splits node.Text into pieces, and each
    ''' non-empty piece that differs from the node text becomes a child tagged with its position.
    ''' The node then gets its value sub-item and full tag from AddRngInfo before the children are
    ''' processed. Recursion stops when ParseFormula returns no pieces, or only the node's own text.
    ''' </summary>
    Private Sub AddNodesToTreeView(node As TreeNodeAdv)
        Dim formula As String = node.Text
        Dim data As NodeTagData = If(node.Tag, New NodeTagData)

        ' fPos is the offset of node.Text within the whole formula. ParseFormula adds each piece's
        ' offset inside the node to it, so children carry positions in the whole formula.
        Dim formulaPos As Integer = CInt(data.fPos)
        Dim formulaLength As Integer = formula.Length

        Dim result() As String = Nothing
        Dim nameresult() As String = Nothing

        ' formula is passed ByRef and comes back stripped of braces, leading sign characters and
        ' enclosing parentheses. The evaluation and AddRngInfo below therefore see the trimmed
        ' text, while formulaLength still holds the untrimmed length.
        ParseFormula(formula, formulaPos, result, nameresult)

        If result IsNot Nothing Then

            For i As Integer = 0 To result.Length - 1
                ' Skipping a piece identical to the node prevents endless recursion on text that
                ' cannot be split further.
                If Not String.IsNullOrEmpty(result(i)) AndAlso node.Text <> result(i) Then

                    Dim currentFormula As String = result(i)
                    currentFormula = currentFormula.Replace(Environment.NewLine, "")
                    Dim cNode As TreeNodeAdv = New TreeNodeAdv With {.Text = currentFormula}
                    node.Nodes.Add(cNode)

                    Dim cData As New NodeTagData
                    cData.fPos = nameresult(i)

                    cNode.Tag = cData

                End If
            Next
        End If

        Dim evaluationResult = EvaluateFormulaAndCreateSubItems(formula)

        node.SubItems.Add(evaluationResult.Item1)

        AddRngInfo(node, formula, formulaPos, formulaLength, evaluationResult.Item2, evaluationResult.Item3)

        Dim nodeCount As Integer = node.Nodes.Count

        For j = 0 To nodeCount - 1

            AddNodesToTreeView(node.Nodes(j))

        Next

    End Sub

    ''' <summary>
    ''' Replaces the node's tag with one holding the position, the length, the current iFormula and
    ''' the node's own formula, then looks for a range. A defined name found by GetRangeFromName
    ''' takes precedence; otherwise a formula with exactly one cell reference is resolved through
    ''' its workbook and sheet. A found range goes into the tag, and its address, formatted by
    ''' CreateAndAddAddress, becomes the next sub-item. On any failure the node keeps the tag
    ''' without a range.
    ''' </summary>
    Private Sub AddRngInfo(node As TreeNodeAdv, formula As String, formulaPos As String, formulaLength As Integer, rangeReferenc As String, shortdescripton As String)
        Try

            Dim refstring As List(Of String) = FindCellReferences(formula, Globals.ThisAddIn.namesList)

            Dim data As New NodeTagData
            data.fPos = formulaPos
            data.fLength = formulaLength
            data.formula = iFormula
            data.shortDescription = formula


            ' Stored before the lookups so the position data survives if they throw.
            node.Tag = data


            Try 'this is for WorkbookNames of the user file

                Dim foundRng As Excel.Range = GetRangeFromName(formula, Globals.ThisAddIn.namesList)

                If foundRng IsNot Nothing Then

                    data.Range = foundRng

                    ' The tag holds a copy of the structure, so it has to be reassigned once Range
                    ' is filled.
                    node.Tag = data

                    Dim sWorkBook As String = ""
                    Dim sWorkSheet As String = ""
                    Dim sAddress As String = ""

                    ' The external A1 address, without $ signs, is split into workbook, sheet and
                    ' cell parts.
                    SplitCellAddress(foundRng.Address(0, 0, Excel.XlReferenceStyle.xlA1, True), sWorkBook, sWorkSheet, sAddress)

                    Dim addr As String = CreateAndAddAddress(sWorkBook, sWorkSheet, sAddress)

                    Dim rngSubItem As New TreeNodeAdvSubItem(addr)

                    node.SubItems.Add(rngSubItem)

                    Exit Sub

                End If

            Catch

            End Try


            ' With zero or several references, no range is attached.
            If refstring.Count = 1 Then
                Dim sWorkbook As String = ""
                Dim sWorksheet As String = ""
                Dim sAddress As String = ""

                SplitCellAddress(refstring(0), sWorkbook, sWorksheet, sAddress)

                If sAddress = "" Then
                    Exit Sub
                End If
                ' Doubled apostrophes from a quoted sheet name are collapsed so the name matches
                ' the Worksheets key, e.g. Q''1 becomes Q'1.
                sWorksheet = sWorksheet.Replace("''", "'")
                Dim m_Rng As Excel.Range = aApp.Workbooks(sWorkbook).Worksheets(sWorksheet).Range(sAddress)

                data.Range = m_Rng

                Dim adSubItem As New TreeNodeAdvSubItem(CreateAndAddAddress(sWorkbook, sWorksheet, sAddress))

                node.SubItems.Add(adSubItem)
            End If

            ' Reassigned because data changed after the earlier copy was stored.
            node.Tag = data
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Formats an address relative to the form's starting workbook and sheet.
    ''' DetermineReferenceCase picks a case from the four names, and CreateCellReferenceByCase
    ''' builds the text for that case.
    ''' </summary>
    Public Function CreateAndAddAddress(sWBname As String, swsName As String, cAdd As String) As String
        Dim assignmentCase As String = DetermineReferenceCase(awbName, awsName, sWBname, swsName)
        Return CreateCellReferenceByCase(assignmentCase, sWBname, swsName, cAdd)
    End Function


    ''' <summary>
    ''' Strips enclosing parentheses one pair per pass, adding 1 to startPos for each pair so the
    ''' position still points at the first kept character. A pair is removed only when the "(" at
    ''' index 0 closes at the last index outside a string literal. For example, "((1+2))" with
    ''' startPos 5 becomes "1+2" with startPos 7, while "(1)+(2)" stays unchanged because its first
    ''' "(" closes early. The loop ends when the text stops starting with "(", or after 1001 passes.
    ''' </summary>
    Public Function RemoveOuterMostParentheses(formula As String, ByRef startPos As Integer) As String

        Dim indexPairs As Integer() = FindMatchedIndexes(formula)

        Dim brIf As Boolean = False
        Dim removeParenthesesIf As Boolean = False

        Dim rPI As Integer = 0
        Do
            If formula.StartsWith("(") AndAlso formula.EndsWith(")") Then

                Dim counter As Integer = 0
                Dim sOpen As Integer = -1

                For i As Integer = 0 To formula.Length - 1
                    Select Case formula(i)
                        Case "("
                            If counter = 0 Then
                                sOpen = i
                            End If
                            counter += 1
                        Case ")"
                            counter -= 1
                        Case """"
                            ' Toggle the QMark flag when encountering the double quote character
                            brIf = Not brIf
                    End Select

                    If counter = 0 AndAlso i = formula.Length - 1 AndAlso
                    sOpen = 0 AndAlso Not brIf Then
                        startPos += 1
                        'check if the parentheses belong together
                        formula = formula.Substring(1, formula.Length - 2)
                        removeParenthesesIf = True
                        Exit For
                    End If

                    If i = formula.Length - 1 AndAlso removeParenthesesIf = False Then
                        Exit Do
                    End If
                Next
            Else
                Exit Do
            End If
            rPI += 1
        Loop While rPI <= 1000
        Return formula
    End Function
    ''' <summary>
    ''' Returns the text before the first top-level "(" when the formula is one call running to the
    ''' end, e.g. "SUM(1,2)" gives "SUM". It returns "" when a top-level group closes before the
    ''' end, as in "SUM(1)+2", or when there are no parentheses, as in "1+2", where the cut falls at
    ''' index 0. A formula starting with "(" is returned whole.
    ''' </summary>
    Public Function PartFormulaCheck(formula As String) As String
        Dim brIf As Boolean = False
        Dim counter As Integer = 0
        Dim sOpen As Integer = 0
        Dim shortFormula As String

        If String.IsNullOrEmpty(formula) Then
            Return String.Empty
        End If

        Dim blockedCharacters() As Integer = FindMatchedIndexes(formula)

        If formula(0) = "(" Then
            Return formula
        End If

        For i As Integer = 0 To formula.Length - 1
            Select Case formula(i)
                Case "("
                    If Array.IndexOf(blockedCharacters, i) = -1 Then
                        If counter = 0 Then
                            sOpen = i
                        End If
                        counter += 1
                    End If
                Case ")"
                    If Array.IndexOf(blockedCharacters, i) = -1 Then
                        counter -= 1
                        ' Comparing against the TrimEnd length lets trailing spaces after the
                        ' closing parenthesis still count as the end.
                        If counter = 0 AndAlso Not brIf AndAlso i < formula.TrimEnd().Length - 1 Then
                            Return String.Empty
                        End If
                    End If
                Case """"
                    If Array.IndexOf(blockedCharacters, i) = -1 Then
                        ' Toggle the QMark flag when encountering the double quote character
                        brIf = Not brIf
                    End If
            End Select

            If counter = 0 AndAlso i = formula.Length - 1 AndAlso Not brIf AndAlso Array.IndexOf(blockedCharacters, i) = -1 Then
                formula = formula.Substring(0, sOpen)
                shortFormula = formula
                Exit For
            End If
        Next

        Return shortFormula
    End Function

    ''' <summary>
    ''' Splits a function call into its top-level arguments at commas where the depth is 1. Each
    ''' finished argument is appended with startPos plus the index of its first character. The last
    ''' argument is not appended here: it stays in piece, with its start in sPosInside, for
    ''' ParseFormula to add. isBlocked is True when the index is not among the reference indexes.
    ''' For example, "IF(1,2,3)" with startPos 1 adds "1" at 4 and "2" at 6, leaving "3" with
    ''' sPosInside 7, which ParseFormula adds at 8.
    ''' </summary>
    Private Sub ParsePieces(formula As String, ByRef pieces As List(Of Tuple(Of String, Integer)), startPos As Integer,
                            ByRef sPosInside As Integer, ByRef piece As String, ByRef FOcc As Integer, ByRef counter As Integer,
                            BlockedCharacters() As Integer, ByRef Inside_QMark As Boolean)
        Inside_QMark = False
        BlockedCharacters = FindMatchedIndexes(formula)
        Dim pOffset As Integer = 0

        For i As Integer = 0 To formula.Length - 1
            Dim c As Char = formula(i)
            Dim isBlocked As Boolean = Array.IndexOf(BlockedCharacters, i) = -1
            If c = "(" AndAlso isBlocked AndAlso Not Inside_QMark Then
                ' Opening parenthesis, increment the counter
                If FOcc = 0 Then
                    sPosInside = i + 1
                End If

                counter += 1

                If FOcc > 0 Then
                    If counter > 1 Then
                        piece &= c
                    End If
                End If

                ' FOcc holds the index of the outermost "(" and is cleared when that parenthesis
                ' closes. Characters are collected while it is set, and reference characters are
                ' always collected.
                If FOcc = 0 Then
                    FOcc = i
                End If
            ElseIf c = ")" AndAlso isBlocked AndAlso Not Inside_QMark Then
                ' Closing parenthesis, decrement the counter
                counter -= 1

                If counter = 0 Then
                    FOcc = 0
                Else
                    ' Add the closing parenthesis to the piece
                    piece &= c
                End If
            ElseIf c = "," AndAlso counter = 1 AndAlso isBlocked AndAlso Not Inside_QMark Then
                ' Comma outside parentheses, add the piece to the pieces list
                pieces.Add(New Tuple(Of String, Integer)(piece, startPos + pOffset))
                sPosInside = 0
                piece = ""
            Else
                If c = """" Then
                    ' If the character is a QMark and not blocked, toggle the flag
                    If isBlocked Then
                        Inside_QMark = Not Inside_QMark
                    End If
                End If
                If sPosInside = 0 Then
                    sPosInside = i
                End If
                ' Include the character in the piece if inside parentheses or not blocked
                If FOcc > 0 Or Not isBlocked Then
                    piece &= c
                End If
            End If

            ' pOffset keeps the index where the current piece began, which becomes its position
            ' when a comma closes it.
            If piece.Length = 1 Then
                pOffset = i
            End If
        Next

    End Sub
    ''' <summary>
    ''' Splits formula at any delimiter found outside parentheses, string literals and reference
    ''' indexes. Each non-empty piece is returned with startPos plus the index of its first
    ''' character. For example, "10+2*3" with + and -, startPos 1 and no blocked indexes gives
    ''' ("10",1) and ("2*3",4). A delimiter at the very start, such as a leading "-", produces no
    ''' empty piece.
    ''' </summary>
    Public Function ParseF(formula As String, delimiters() As Char, startPos As Integer, blockedcharacters() As Integer) As List(Of Tuple(Of String, Integer))
        Dim pieces As New List(Of Tuple(Of String, Integer))()
        Dim piece As String = ""
        Dim counter As Integer = 0
        Dim Inside_QMark As Boolean = False
        Dim FOcc As Integer = 0
        Dim sPos As Integer = 0
        Dim firstoccurence As Boolean = True

        For i As Integer = 0 To formula.Length - 1
            If formula(i) = "(" AndAlso Array.IndexOf(blockedcharacters, i) = -1 Then
                counter += 1
                piece &= formula(i)
                If firstoccurence Then
                    sPos = i
                    firstoccurence = False
                End If
            ElseIf formula(i) = ")" AndAlso Array.IndexOf(blockedcharacters, i) = -1 Then
                counter -= 1
                piece &= formula(i)
                If firstoccurence Then
                    sPos = i
                    firstoccurence = False
                End If
            ElseIf formula(i) = """" AndAlso Array.IndexOf(blockedcharacters, i) = -1 Then
                ' Toggle the QMark flag when encountering the double quote character
                Inside_QMark = Not Inside_QMark
                piece &= formula(i)
                If firstoccurence Then
                    sPos = i
                    firstoccurence = False
                End If
            ElseIf Array.IndexOf(delimiters, formula(i)) >= 0 AndAlso counter = 0 AndAlso Not Inside_QMark AndAlso Array.IndexOf(blockedcharacters, i) = -1 Then
                ' Delimiter character found and not inside parentheses or double quotes
                If piece <> "" Then
                    pieces.Add(New Tuple(Of String, Integer)(piece, startPos + sPos))
                End If
                piece = ""
                firstoccurence = True
            Else
                If firstoccurence Then
                    sPos = i
                    firstoccurence = False
                End If
                piece &= formula(i)
            End If
        Next

        If piece <> "" Then
            pieces.Add(New Tuple(Of String, Integer)(piece, startPos + sPos))
        End If

        ' Update startPos
        startPos += FOcc

        Return pieces
    End Function

    ''' <summary>
    ''' Returns the indexes of characters inside cell and range references, so the parsers do not
    ''' treat a parenthesis, quote, comma or operator there as syntax. SplitQuotedString yields
    ''' pieces keyed by their offset in inputString, and each regex match is stored under that
    ''' offset plus the match index. Every character of a match except the last is added, e.g.
    ''' "A1:B2" at index 4 adds 4 to 7. A match containing "[" counts only when it has a "!" outside
    ''' the brackets.
    ''' </summary>
    Public Function FindMatchedIndexes(inputString As String) As Integer()
        Dim matchedIndexes As New List(Of Integer)()

        Dim dict As Dictionary(Of Integer, String) = SplitQuotedString(inputString)

        Dim matchDict As New Dictionary(Of Integer, String)()

        ' Process each piece individually
        For Each i As Integer In dict.Keys
            Dim pieceMatches As MatchCollection = Regex.Matches(dict(i),
          "(['].*?['!])?([[].*?[]])?([[A-Z0-9_]?([[A-Z0-9\._]) +[!])?(\$?[A-Z]+\$?(\d)+(:\$?[A-Z]+\$?(\d)+)?|\$?[A-Z]+:\$?[A-Z]+|\$?\d+:\$?\d+|(\$?[A-Z]+\$?(\d)+))",
           RegexOptions.IgnoreCase)

            ' Add the matches to the list
            For Each pieceMatch As Match In pieceMatches
                matchDict.Add(pieceMatch.Index + i, pieceMatch.ToString)

            Next
        Next

        ' Process the matched references and remove the specified characters
        For Each key As Integer In matchDict.Keys
            Dim matchText = matchDict(key)
            If matchText.Contains("[") Then
                If Regex.IsMatch(matchText, "!(?![^\[]*\])") Then

                    For k As Integer = key To key + matchText.Length - 2 ' -1 to remove the "!"
                        matchedIndexes.Add(k)
                    Next
                End If
            Else
                For k As Integer = key To key + matchText.Length - 2 ' -1 to remove the "!"
                    matchedIndexes.Add(k)
                Next

            End If
        Next

        Return matchedIndexes.ToArray()
    End Function

    ''' <summary>
    ''' Counts the leading "=", "+", "-", space and "*" characters into x, which ParseFormula uses
    ''' to cut them off; "= -35" gives 3 and leaves "35".
    ''' </summary>
    Public Sub ExtractResultChar(formula As String, ByRef x As Integer)
        ' "-35", " -34", and "= sum(a:b)" given as formula
        Dim _formula As String = formula

        For i = 0 To _formula.Length - 1
            If _formula(i) = "="c OrElse
               _formula(i) = "+"c OrElse
               _formula(i) = "-"c OrElse
               _formula(i) = " "c OrElse
               _formula(i) = "*"c Then
                x += 1
            Else
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits one formula into child pieces: texts go into result and their 1-based positions, as
    ''' strings, into NameResult. After removing braces, leading sign characters and enclosing
    ''' parentheses, with each shift added to startPos, it tries the comparison and concatenation
    ''' operators, then + and -, then / and *, then ^. It keeps the first level that yields more
    ''' than one piece, so "1+2*3" at startPos 1 gives "1" at 1 and "2*3" at 3. Only when no
    ''' operator splits the text does it fall back to function arguments.
    ''' </summary>
    Public Sub ParseFormula(ByRef formula As String, ByRef formulaPos As String, ByRef result() As String, ByRef NameResult() As String)
        result = Nothing
        NameResult = Nothing

        Dim del(0) As String
        Dim del2(0) As String
        Dim del3(0) As String

        Dim counter As Integer = 0

        Dim rCounter As Integer = 0

        Dim startPos As Integer = formulaPos
        Dim CalcList As New List(Of Tuple(Of String, Integer))
        Dim CalcListHelper1 As New List(Of Tuple(Of String, Integer))
        Dim CalcListHelp2 As New List(Of String)
        Dim Piece As String = ""
        Dim sPosInside As Integer = 0

        ' Braces of array constants are dropped, so {1,2} is parsed as its bare contents.
        formula = formula.Replace("}", "")
        formula = formula.Replace("{", "")

        Dim sx As Integer = 0

        ExtractResultChar(formula, sx)

        formula = formula.Substring(sx)

        startPos = startPos + sx

        formula = RemoveOuterMostParentheses(formula, startPos)

        Dim BlockedCharacters() As Integer = FindMatchedIndexes(formula)


        Dim CalcSignEq() As Char = {"="c, "&"c, ">"c, "<"c}
        Dim CalcSignSum() As Char = {"+"c, "-"c}
        Dim CalcSignMulti() As Char = {"/"c, "*"c}
        Dim CalcSignHigher() As Char = {"^"c}


        CalcList = ParseF(formula, CalcSignEq, startPos, BlockedCharacters)
        If CalcList.Count = 1 Then
            CalcList = ParseF(formula, CalcSignSum, startPos, BlockedCharacters)
        End If
        If CalcList.Count = 1 Then
            CalcList = ParseF(formula, CalcSignMulti, startPos, BlockedCharacters)
        End If
        If CalcList.Count = 1 Then
            CalcList = ParseF(formula, CalcSignHigher, startPos, BlockedCharacters)
        End If

        If CalcList.Count = 1 Then

            CalcListHelper1.Clear()

            Dim brIf As Boolean = False
            Dim Piece2 As String = ""
            Dim FOcc As Integer = 0
            Dim sPosInside2 As Integer = 0
            Dim IsNotIfDone As Boolean = True
            Dim forCounter As Integer = 0

            Dim IfC As Integer = 0

            Dim QMark As Boolean = False

            Dim pOffset As Integer = 0


            ' Calls containing commas are split by ParsePieces. A call without commas yields the
            ' single text between its first "(" and its last ")".
            If formula.Contains(",") AndAlso formula.Contains("(") Then
                ParsePieces(formula, CalcListHelper1, startPos, IfC, Piece2, FOcc, counter, BlockedCharacters, QMark)
            Else

                If formula.Contains("(") Then

                    ' For example, "SUM(A1)" gives mStartIf 4 and mEndIf 7, so Piece2 is "A1" and
                    ' its position is startPos plus 4.
                    Dim mStartIf As Integer = formula.IndexOf("(") + 1
                    Dim mEndIf As Integer = formula.LastIndexOf(")") + 1

                    IfC = mStartIf

                    If formula.Contains(Chr(34)) Then
                        ' When string literals are present, the argument is taken only if the
                        ' parentheses enclose every quote.
                        If mStartIf <= formula.IndexOf(Chr(34)) + 1 And mEndIf >= formula.LastIndexOf(Chr(34)) + 1 Then
                            ' Both parentheses must lie outside the reference indexes.
                            If Array.IndexOf(BlockedCharacters, mStartIf - 1) = -1 AndAlso Array.IndexOf(BlockedCharacters, mEndIf - 1) = -1 Then
                                Piece2 = formula.Substring(mStartIf, mEndIf - mStartIf - 1)
                            End If

                        End If
                    Else
                        If Array.IndexOf(BlockedCharacters, mStartIf - 1) = -1 AndAlso Array.IndexOf(BlockedCharacters, mEndIf - 1) = -1 Then
                            Piece2 = formula.Substring(mStartIf, mEndIf - mStartIf - 1)
                        End If

                    End If

                End If
            End If

            ' Appends either the last argument left by ParsePieces or the single argument found
            ' above, together with its position.
            pOffset = IfC
            If Piece2 <> "" Then
                CalcListHelper1.Add(New Tuple(Of String, Integer)(Piece2, startPos + pOffset))
            End If

            Dim pc As Integer = 0

            Dim ItemData As Tuple(Of String, Integer)

            ' With no pieces the arrays get zero length, which leaves the node without children.
            ReDim result(CalcListHelper1.Count - 1)
            ReDim NameResult(CalcListHelper1.Count - 1)

            For Each ItemData In CalcListHelper1
                Dim value As String = ItemData.Item1
                Dim position As Integer = ItemData.Item2

                result(pc) = value
                NameResult(pc) = position
                pc += 1
            Next

        Else
            Dim pc As Integer = 0
            ReDim result(CalcList.Count - 1)
            ReDim NameResult(CalcList.Count - 1)

            For Each ItemData In CalcList
                Dim value As String = ItemData.Item1
                Dim position As Integer = ItemData.Item2

                ' Enclosing parentheses of each operand are removed and its position advanced,
                ' e.g. "(1+2)" at 5 becomes "1+2" at 6.
                value = RemoveOuterMostParentheses(value, position)
                result(pc) = value
                NameResult(pc) = position
                pc += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows the selected node's formula in RichTextBox1, selects its range in Excel and highlights
    ''' the node's part of the formula. fPos minus 1 turns the 1-based position into a RichTextBox
    ''' index, and fLength gives the length; for example, "2" at fPos 6 in "IF(1,2,3)" highlights
    ''' index 5 for one character. The top node highlights the whole text. Errors close the form and
    ''' are reported.
    ''' </summary>
    Private Sub MultiColumnTreeView1_Change(sender As Object, e As EventArgs) Handles MultiColumnTreeView1.AfterSelect
        Try
            MultiColumnTreeView1.Focus()

            If MultiColumnTreeView1.SelectedNodes.Count < 1 Then
                Exit Sub
            End If

            Dim data As NodeTagData = If(MultiColumnTreeView1.SelectedNode.Tag, New NodeTagData)
            Dim nodeData As NodeTagData = data
            Dim formula As String = nodeData.formula

            If formula <> RichTextBox1.Text Then
                RichTextBox1.Text = formula
            End If

            If nodeData.Range IsNot Nothing Then
                SelectRange2(nodeData.Range)
            End If

            Dim standardColor As Color = RichTextBox1.BackColor


            ' Resetting the background of all text first removes the previous node's highlight.
            RichTextBox1.SelectAll()
            RichTextBox1.SelectionBackColor = standardColor

            ' Set the starting position and length for the text
            Dim formulaPos As Integer = nodeData.fPos - 1
            Dim formulaLength As Integer = nodeData.fLength

            If MultiColumnTreeView1.SelectedNode Is MultiColumnTreeView1.Nodes(0) Then
                formulaPos = 0
                formulaLength = RichTextBox1.Text.Length
            End If

            RichTextBox1.SelectionStart = formulaPos
            RichTextBox1.SelectionLength = formulaLength

            ' Set the background color for the selected text
            Dim selectionColor As Color = System.Drawing.Color.FromArgb(135, 206, 250)
            RichTextBox1.SelectionBackColor = selectionColor

            ' Deselect the text to reset the selection highlight
            RichTextBox1.DeselectAll()

            MultiColumnTreeView1.Focus()
        Catch ex As Exception
            Try
                Me.Close()
            Catch

            End Try
            GeneralErrorBox(ex)

        End Try
    End Sub
    '###########################################################################################################
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' Keys are handled here before the tree sees them. Right on a leaf drills down, Esc closes
        ' the form, and Shift+H, Shift+G and Shift+X press the help, worksheet and shortcut
        ' buttons. All other keys get the default handling.
        If keyData = Keys.Right AndAlso MultiColumnTreeView1.SelectedNode IsNot Nothing AndAlso MultiColumnTreeView1.SelectedNode.Nodes.Count = 0 Then
            DrillDown()
            Return True
        ElseIf keyData = Keys.Escape Then
            Me.cancel_Button.PerformClick()
            Return True
        ElseIf keyData = (Keys.H Or Keys.Shift) Then
            Me.ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.G Or Keys.Shift) Then
            Me.GoToWSButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.X Or Keys.Shift) Then
            Me.ShowShortcutsButton.PerformClick()
            Return True

        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub MultiColumnTreeView1_Click(sender As Object, e As EventArgs) Handles MultiColumnTreeView1.Click

    End Sub

    Private Sub YourFormName_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub
    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocustoWS_WindowsForm()
    End Sub


    ''' <summary>
    ''' ShortCutsToolTipsMain receives the visibility flag, both dictionaries and disposeTimer.
    ''' </summary>
    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' Once running, it ticks after 15000 ms; the tick disposes the overlay ToolTips and clears
    ''' tooltipsVisible.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer() With {.Interval = 15000}

    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        ' Stopping the timer means each start removes the overlay only once.
        disposeTimer.Stop()
    End Sub
    ''' <summary>
    ''' Registers "ESC" as the shortcut text for the cancel button and gives each of the four
    ''' buttons a hover tooltip, wrapped by InsertLineBreakAtNearestWord at about 60 characters.
    ''' </summary>
    Private Sub InitializeTooltips()
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)
        buttonToolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        buttonToolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        buttonToolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        buttonToolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))
        ' Set other properties if needed
        ConfigureTooltips(buttonToolTip)
    End Sub

    ''' <summary>
    ''' Moving the form repositions the visible shortcut overlay, and resizing it does the same.
    ''' </summary>
    Private Sub Worksheets_Move(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteFormula()
    End Sub

End Class
