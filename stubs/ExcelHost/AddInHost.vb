' The start (stub): what Excel and the Office runtime do for the add-in, and no more. It creates
' the Excel Application stand-in, opens a workbook (or a new Book1), constructs the add-in with
' the factory (its settings read from its own .dll.config), runs the runtime's start sequence
' with the ribbons created the way Office does (every RibbonBase of the add-in's assembly), and
' raises each ribbon's Load.
Imports System.Reflection
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Ribbon
Imports Excel = Microsoft.Office.Interop.Excel

Public Class AddInHost
    Public ReadOnly Property Application As Excel.Application
    Public ReadOnly Property Factory As Microsoft.Office.Tools.Excel.ApplicationFactory
    Public ReadOnly Property AddIn As AddInBase
    Public ReadOnly Property Ribbons As New List(Of RibbonBase)

    Public Sub New(Optional workbookPath As String = Nothing)
        Application = New Excel.Application()
        Excel.Globals.Application = Application
        If String.IsNullOrEmpty(workbookPath) Then
            Application.Workbooks.Add()
        Else
            Application.Workbooks.Open(workbookPath)
        End If
        Factory = New Microsoft.Office.Tools.Excel.ApplicationFactory()
        Factory.SetHostItem("Application", Application)

        Dim addInAssembly = GetType(Project_Sloth.ThisAddIn).Assembly
        ' The Office runtime reads an add-in's settings from its own .dll.config. Mono's settings
        ' provider reads the program's .config, or the file of the ConfigurationFileMap type set in
        ' its host hook (which System.Web sets for Web.config): the add-in's is set there.
        GetType(Configuration.ApplicationSettingsBase).Assembly.GetType("System.Configuration.CustomizableFileSettingsProvider").
            GetField("webConfigurationFileMapType", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, GetType(AddInConfigFile))
        AddIn = CType(Activator.CreateInstance(GetType(Project_Sloth.ThisAddIn), Factory, Nothing), AddInBase)
        AddIn.RunStartup(Sub() CreateRibbons(addInAssembly))
        For Each r In Ribbons
            r.PerformLoad()
        Next
    End Sub

    Private Sub CreateRibbons(addInAssembly As Assembly)
        For Each t In addInAssembly.GetTypes()
            If GetType(RibbonBase).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                Ribbons.Add(CType(Activator.CreateInstance(t), RibbonBase))
            End If
        Next
    End Sub

    ''' <summary>The add-in's own configuration file, ProjectSloth.dll.config beside it.</summary>
    Private Class AddInConfigFile
        Inherits Configuration.ConfigurationFileMap
        Public Sub New()
            MyBase.New(GetType(Project_Sloth.ThisAddIn).Assembly.Location & ".config")
        End Sub
    End Class

    Public Sub Shutdown()
        AddIn.RunShutdown()
    End Sub
End Class
