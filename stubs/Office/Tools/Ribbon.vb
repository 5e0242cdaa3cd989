' Stand-in for the VSTO ribbon (Microsoft.Office.Tools.Ribbon): plain objects holding what the
' ribbon designer sets. The host (stubs/ExcelHost) draws them as tabs, groups, buttons and menus;
' a click there calls PerformClick, which raises the control's Click as Office would.
Imports System.ComponentModel
Imports System.Drawing

Namespace Microsoft.Office.Tools.Ribbon

    Public Enum RibbonControlIdType
        Custom = 0
        Office = 1
    End Enum

    Public Class RibbonControlId
        Public Property ControlIdType As RibbonControlIdType
    End Class

    Public Class RibbonControlEventArgs
        Inherits EventArgs
        Public ReadOnly Property Control As RibbonControl
        Public Sub New(control As RibbonControl)
            Me.Control = control
        End Sub
    End Class

    Public Class RibbonUIEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub RibbonControlEventHandler(sender As Object, e As RibbonControlEventArgs)
    Public Delegate Sub RibbonUIEventHandler(sender As Object, e As RibbonUIEventArgs)

    Public MustInherit Class RibbonComponent
        Inherits Component
        Public Property Name As String = ""
        Public Property Tag As Object
        ''' <summary>Raised when a property the host shows (Label, Enabled, Image) changes.</summary>
        Public Event PropertyChanged As EventHandler
        Protected Sub OnPropertyChanged()
            RaiseEvent PropertyChanged(Me, EventArgs.Empty)
        End Sub
        ''' <summary>
        ''' These three layout methods have empty bodies in this stub, so the designer-generated
        ''' calls do nothing. In VSTO they suspend, resume and force the component's layout logic.
        ''' </summary>
        Public Sub SuspendLayout()
        End Sub
        Public Sub ResumeLayout(performLayout As Boolean)
        End Sub
        Public Sub PerformLayout()
        End Sub
    End Class

    Public MustInherit Class RibbonControl
        Inherits RibbonComponent
        Private _label As String = ""
        Private _enabled As Boolean = True
        Public Property Label As String
            Get
                Return _label
            End Get
            Set(value As String)
                _label = value
                OnPropertyChanged()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                OnPropertyChanged()
            End Set
        End Property
        ''' <summary>
        ''' Setting Visible raises no PropertyChanged, unlike Label and Enabled above. In Office a
        ''' ribbon control disappears as soon as Visible is set to False, but here anything that
        ''' redraws on that event is not told of the change.
        ''' </summary>
        Public Property Visible As Boolean = True
        Public Property KeyTip As String
        Public Property ScreenTip As String
        Public Property SuperTip As String
        Public Property Description As String
        Public Property ShowImage As Boolean
        Public Property ControlSize As Microsoft.Office.Core.RibbonControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeRegular
        Public Property Image As Image
        Public ReadOnly Property ControlId As New RibbonControlId()
    End Class

    Public Class RibbonComponentCollection(Of T As RibbonComponent)
        Inherits System.Collections.ObjectModel.Collection(Of T)
    End Class

    Public Class RibbonButton
        Inherits RibbonControl
        Public Event Click As RibbonControlEventHandler
        ''' <summary>What Office does when the user clicks the button.</summary>
        Public Sub PerformClick()
            If Enabled Then RaiseEvent Click(Me, New RibbonControlEventArgs(Me))
        End Sub
    End Class

    Public Class RibbonSeparator
        Inherits RibbonControl
        Public Property Title As String
    End Class

    Public Class RibbonMenu
        Inherits RibbonControl
        Public ReadOnly Property Items As New RibbonComponentCollection(Of RibbonControl)
        Public Property Dynamic As Boolean
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl
        Public ReadOnly Property Items As New RibbonComponentCollection(Of RibbonControl)
    End Class

    Public Class RibbonTab
        Inherits RibbonControl
        Public ReadOnly Property Groups As New RibbonComponentCollection(Of RibbonGroup)
    End Class

    Public Class RibbonFactory
        Friend ReadOnly Ribbons As New List(Of RibbonBase)
        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab()
        End Function
        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup()
        End Function
        Public Function CreateRibbonMenu() As RibbonMenu
            Return New RibbonMenu()
        End Function
        Public Function CreateRibbonSeparator() As RibbonSeparator
            Return New RibbonSeparator()
        End Function
        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton()
        End Function
    End Class

    Public Class RibbonBase
        Inherits Component
        Public ReadOnly Property Factory As RibbonFactory
        Public Property Name As String
        Public Property RibbonType As String
        Public ReadOnly Property Tabs As New RibbonComponentCollection(Of RibbonTab)
        Public Event Load As RibbonUIEventHandler

        Public Sub New(factory As RibbonFactory)
            Me.Factory = factory
            factory.Ribbons.Add(Me)
        End Sub

        ''' <summary>What Office does once the ribbon's XML is loaded.</summary>
        Public Sub PerformLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs())
        End Sub

        ''' <summary>
        ''' Empty here as well, unlike VSTO, where these suspend and resume the ribbon's layout
        ''' logic.
        ''' </summary>
        Public Sub SuspendLayout()
        End Sub
        Public Sub ResumeLayout(performLayout As Boolean)
        End Sub
    End Class

    Public Class RibbonCollectionBase
        Private ReadOnly _factory As RibbonFactory
        Public Sub New(factory As RibbonFactory)
            _factory = factory
        End Sub
        Public Function GetRibbon(Of T As RibbonBase)() As T
            Return _factory.Ribbons.OfType(Of T)().FirstOrDefault()
        End Function
        Public ReadOnly Property Ribbons As IEnumerable(Of RibbonBase)
            Get
                Return _factory.Ribbons
            End Get
        End Property
    End Class
End Namespace
