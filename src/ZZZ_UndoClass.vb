''' <summary>
''' Declares a public class with no members, so it holds no state and runs no code.
''' </summary>
Public Class ZZZ_UndoClass

End Class
