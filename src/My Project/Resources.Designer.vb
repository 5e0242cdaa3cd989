Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Project_Sloth.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = Value
            End Set
        End Property

        Friend ReadOnly Property Focus_A() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Focus_A", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Question_A() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Question_A", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Shortcut_A() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Shortcut_A", resourceCulture), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
