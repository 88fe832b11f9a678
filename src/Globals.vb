' Keeps process-wide references for the Outlook add-in: the add-in object and the Office tools
' factory, each assignable once, plus ribbon and form-region collections built on first read.
' Ribbons reads the factory and FormRegions reads the add-in, so both must be assigned before
' either collection is first read. ThisRibbonCollection and ThisFormRegionCollection add indexers
' that narrow the collection to one Inspector or Explorer window. WindowFormRegionCollection is
' the result type that those per-window form-region lookups are cast to.
<System.Diagnostics.DebuggerNonUserCode(), _
 System.CodeDom.Compiler.GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
Partial Friend NotInheritable Class Globals

    ''' <summary>
    ''' Assigned once through Factory and read by Ribbons when that collection is first built.
    ''' </summary>
    Private Shared _factory As Microsoft.Office.Tools.Outlook.Factory

    Private Shared _ThisAddIn As ThisAddIn

    Private Shared _ThisRibbonCollection As ThisRibbonCollection

    Private Shared _ThisFormRegionCollection As ThisFormRegionCollection

    ''' <summary>
    ''' Private so the class is never instantiated; every member is Shared.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    Friend Shared Property ThisAddIn() As ThisAddIn
        Get
            Return _ThisAddIn
        End Get
        Set(ByVal value As ThisAddIn)
            ' Write-once: assigning after a value is stored throws NotSupportedException.
            ' Assigning Nothing to the still-empty field leaves it empty, so a later assignment
            ' still succeeds.
            If (_ThisAddIn Is Nothing) Then
                _ThisAddIn = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    Friend Shared Property Factory() As Microsoft.Office.Tools.Outlook.Factory
        Get
            Return _factory
        End Get
        Set(ByVal value As Microsoft.Office.Tools.Outlook.Factory)
            ' Same write-once rule as ThisAddIn.
            If (_factory Is Nothing) Then
                _factory = value
            Else
                Throw New System.NotSupportedException()
            End If
        End Set
    End Property

    Friend Shared ReadOnly Property Ribbons() As ThisRibbonCollection
        Get
            If (_ThisRibbonCollection Is Nothing) Then
                ' Built on the first read and cached. If Factory has not been assigned yet,
                ' _factory is Nothing and this call fails.
                _ThisRibbonCollection = New ThisRibbonCollection(_factory.GetRibbonFactory())
            End If
            Return _ThisRibbonCollection
        End Get
    End Property

    Friend Shared ReadOnly Property FormRegions() As ThisFormRegionCollection
        Get
            If (_ThisFormRegionCollection Is Nothing) Then
                ' Cached after the first read, so later reads return the same collection object
                ' without calling GetFormRegions again.
                _ThisFormRegionCollection = New ThisFormRegionCollection(ThisAddIn.GetFormRegions())
            End If
            Return _ThisFormRegionCollection
        End Get
    End Property
End Class

<System.Diagnostics.DebuggerNonUserCode(), _
 System.CodeDom.Compiler.GeneratedCode("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "17.0.0.0")> _
Partial Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub

    Default Friend Overloads ReadOnly Property Item(ByVal inspector As Microsoft.Office.Interop.Outlook.Inspector) As ThisRibbonCollection
        Get
            ' Asks the base class for the ribbon collection tied to this one Inspector window. The
            ' Explorer overload below does the same for an Explorer window.
            Return Me.GetRibbonContextCollection(Of ThisRibbonCollection)(inspector)
        End Get
    End Property

    Default Friend Overloads ReadOnly Property Item(ByVal explorer As Microsoft.Office.Interop.Outlook.Explorer) As ThisRibbonCollection
        Get
            Return Me.GetRibbonContextCollection(Of ThisRibbonCollection)(explorer)
        End Get
    End Property
End Class

<System.Diagnostics.DebuggerNonUserCode()> _
Friend NotInheritable Class ThisFormRegionCollection
    Inherits Microsoft.Office.Tools.Outlook.FormRegionCollectionBase

    Public Sub New(ByVal list As System.Collections.Generic.IList(Of Microsoft.Office.Tools.Outlook.IFormRegion))
        MyBase.New(list)
    End Sub

    Default Friend Overloads ReadOnly Property Item(ByVal explorer As Microsoft.Office.Interop.Outlook.Explorer) As WindowFormRegionCollection
        Get
            ' Not cached: each read asks the add-in again for the regions of this window.
            ' WindowFormRegionCollection is passed as the requested type, which the cast relies
            ' on.
            Return CType(Globals.ThisAddIn.GetFormRegions(explorer, GetType(WindowFormRegionCollection)), WindowFormRegionCollection)
        End Get
    End Property

    Default Friend Overloads ReadOnly Property Item(ByVal inspector As Microsoft.Office.Interop.Outlook.Inspector) As WindowFormRegionCollection
        Get
            Return CType(Globals.ThisAddIn.GetFormRegions(inspector, GetType(WindowFormRegionCollection)), WindowFormRegionCollection)
        End Get
    End Property
End Class

<System.Diagnostics.DebuggerNonUserCode()> _
Friend NotInheritable Class WindowFormRegionCollection
    Inherits Microsoft.Office.Tools.Outlook.FormRegionCollectionBase

    Public Sub New(ByVal list As System.Collections.Generic.IList(Of Microsoft.Office.Tools.Outlook.IFormRegion))
        MyBase.New(list)
    End Sub
End Class
