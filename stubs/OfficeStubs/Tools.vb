' Stand-in for the Office add-in runtime (Microsoft.Office.Tools, its Outlook and Ribbon parts, and the
' attributes it reads), which can't be had here. It holds only what the add-in calls; the host example
' (stubs/OutlookHost) plays the runtime's part: it runs the IEntryPoint sequence and shows the ribbon.
Imports System.ComponentModel

Namespace Microsoft.VisualStudio.Tools.Applications.Runtime

    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class StartupObjectAttribute
        Inherits Attribute

        Public Sub New(index As Integer)
        End Sub
    End Class

    ''' <summary>The sequence in which the host starts and stops an add-in.</summary>
    Public Interface IEntryPoint
        Sub Initialize()
        Sub InitializeDataBindings()
        Sub FinishInitialization()
        Sub OnShutdown()
    End Interface

End Namespace

Namespace Microsoft.Office.Core

    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum

End Namespace

Namespace Microsoft.Office.Tools

    ''' <summary>The stand-in host has no task panes: this only brackets the add-in's setup.</summary>
    Public Class CustomTaskPaneCollection
        Implements IDisposable, ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Outlook

    Public Class Factory
        Private ReadOnly ribbonFactory As New Ribbon.RibbonFactory

        Public Function GetRibbonFactory() As Ribbon.RibbonFactory
            Return ribbonFactory
        End Function

        Public Function CreateCustomTaskPaneCollection(host As Object, hostItem As Object, name As String, cookie As String, owner As Object) As CustomTaskPaneCollection
            Return New CustomTaskPaneCollection
        End Function
    End Class

    Public Interface IFormRegion
    End Interface

    Public Class FormRegionCollectionBase
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of IFormRegion)

        Public Sub New(list As IList(Of IFormRegion))
            MyBase.New(list)
        End Sub
    End Class

    Public MustInherit Class OutlookAddInBase
        Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IEntryPoint

        Private ReadOnly serviceProvider As IServiceProvider

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        Protected Sub New(factory As Factory, serviceProvider As IServiceProvider, primaryCookie As String, identifier As String)
            Me.serviceProvider = serviceProvider
        End Sub

        ''' <summary>The stand-in host caches no data.</summary>
        Protected ReadOnly Property DataHost As Object
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>Asks the host, through its service provider, for the object of that type (Outlook's Application).</summary>
        Protected Function GetHostItem(Of T)(type As Type, primaryCookie As String) As T
            Return CType(serviceProvider.GetService(type), T)
        End Function

        ''' <summary>The stand-in host shows no form regions.</summary>
        Public Function GetFormRegions() As IList(Of IFormRegion)
            Return New List(Of IFormRegion)
        End Function

        Public Function GetFormRegions(window As Object, collectionType As Type) As Object
            Return Activator.CreateInstance(collectionType, GetFormRegions())
        End Function

        Protected Sub BeginInit()
        End Sub

        Protected Sub EndInit()
        End Sub

        Protected Overridable Sub Initialize() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IEntryPoint.Initialize
        End Sub

        Protected MustOverride Sub InitializeDataBindings() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IEntryPoint.InitializeDataBindings
        Protected MustOverride Sub FinishInitialization() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IEntryPoint.FinishInitialization

        Protected Overridable Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnShutdown() Implements Microsoft.VisualStudio.Tools.Applications.Runtime.IEntryPoint.OnShutdown
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace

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
    End Class

    Public Class RibbonUIEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Layout is the host's: the layout calls only bracket the designer's code.</summary>
    Public Class RibbonComponent
        Inherits Component

        Public Property Name As String

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(performLayout As Boolean)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class RibbonControl
        Inherits RibbonComponent

        Public Property Label As String
    End Class

    Public Class RibbonTab
        Inherits RibbonControl

        Public ReadOnly Property ControlId As New RibbonControlId
        Public ReadOnly Property Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl

        Public ReadOnly Property Items As New List(Of RibbonControl)
    End Class

    Public Class RibbonButton
        Inherits RibbonControl

        Public Property ControlSize As Microsoft.Office.Core.RibbonControlSize
        Public Property Image As System.Drawing.Image
        Public Property ShowImage As Boolean

        Public Event Click(sender As Object, e As RibbonControlEventArgs)

        ''' <summary>What the host calls when the user presses the button.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs)
        End Sub
    End Class

    Public Class RibbonFactory
        Friend ReadOnly Ribbons As New List(Of RibbonBase)

        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton
        End Function
    End Class

    Public MustInherit Class RibbonBase
        Inherits RibbonComponent

        Public ReadOnly Property Factory As RibbonFactory
        Public Property RibbonType As String
        Public ReadOnly Property Tabs As New List(Of RibbonTab)

        Public Event Load(sender As Object, e As RibbonUIEventArgs)

        Protected Sub New(factory As RibbonFactory)
            Me.Factory = factory
            factory.Ribbons.Add(Me)
        End Sub

        ''' <summary>What the host calls once the ribbon is shown.</summary>
        Public Sub PerformLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs)
        End Sub
    End Class

    ''' <summary>The stand-in host has one window, so every window's collection is this one.</summary>
    Public Class RibbonCollectionBase
        Private ReadOnly factory As RibbonFactory

        Protected Sub New(factory As RibbonFactory)
            Me.factory = factory
        End Sub

        Protected Function GetRibbon(Of T As RibbonBase)() As T
            ' Here a ribbon is found among those built with this collection's factory: the first
            ' of type T, or Nothing if none has been built yet. The Office runtime instead gives
            ' the ribbon it created for that window.
            Return factory.Ribbons.OfType(Of T)().FirstOrDefault()
        End Function

        Protected Function GetRibbonContextCollection(Of T)(context As Object) As T
            ' The context is ignored and this collection itself is cast to T, so any T that it is
            ' not raises InvalidCastException. The Office runtime keeps one such collection per
            ' window.
            Return CType(CObj(Me), T)
        End Function
    End Class

End Namespace
