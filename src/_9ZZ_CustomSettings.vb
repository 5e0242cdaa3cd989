Public Class _9ZZ_CustomSettings
    Public subSumFlag As String = "SUBTOTAL" 'this flag indicates that the whole row is reserved for the sum
    Public ifErrorTerm As String = "n.a." 'overwrite if something goes wrong
    Public RibbonShortcut As String = "G"
    Public sheetSettings As New SheetProperties
    Public symbols As New List(Of String)

    Public Sub New()
        ' Default constructor, no initialisation required here
    End Sub

    ''' <summary>
    ''' Builds an independent copy; original must not be Nothing. A Nothing symbols list in the
    ''' source becomes an empty list here, not Nothing.
    ''' </summary>
    Public Sub New(ByVal original As _9ZZ_CustomSettings)
        ' First set fields possibly used during deserialisation
        Me.subSumFlag = original.subSumFlag
        Me.ifErrorTerm = original.ifErrorTerm
        Me.RibbonShortcut = original.RibbonShortcut

        ' Deep copy of sheet settings
        Me.sheetSettings = New SheetProperties(original.sheetSettings)

        ' Copy symbol list
        If original.symbols IsNot Nothing Then
            Me.symbols = New List(Of String)(original.symbols)
        Else
            Me.symbols = New List(Of String)
        End If
    End Sub

    Public Class SheetProperties
        Public cf As List(Of CustomFormat) = New List(Of CustomFormat)
        Public gridLines As Boolean = False

        Public Sub New()
        End Sub

        Public Sub New(ByVal original As SheetProperties)
            '2024-12-05: IMPORTANT to achieve DEEP COPY of Custom Formats
            cf = New List(Of CustomFormat)
            ' original.cf must not be Nothing, or this loop throws. Each format goes through its
            ' own copy constructor, so editing a format in the copy leaves the source's format
            ' untouched.
            For Each item As CustomFormat In original.cf
                Me.cf.Add(New CustomFormat(item))
            Next

            Me.gridLines = original.gridLines
        End Sub
    End Class

End Class
