' The start (stub): ExcelHost [workbook.xlsx] opens the workbook (else a new Book1) in the
' Excel stand-in, starts the add-in as Excel would and shows the window.
Public Module Program
    <STAThread>
    Public Sub Main(args As String())
        Application.EnableVisualStyles()
        Dim host As New AddInHost(If(args.Length > 0, args(0), Nothing))
        Application.Run(New MainWindow(host))
        host.Shutdown()
    End Sub
End Module
