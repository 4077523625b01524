' Stand-in for the host program that loads plug-ins: only what the plug-in uses, and a Sub Main doing the host's part.
Namespace ISH.PlugInLib
    Public Delegate Sub PlugInClosedHandler(sender As Object)
    Public Delegate Sub PlugInErrorHandler(sender As Object, ex As Exception)

    Public Interface IPlugIn
        Function InitializePlugIn(GraphDoc As ISHGDocument, CurrXMLDoc As XMLDoc) As Boolean
        Function ShutDownPlugIn() As Boolean
        Property ContainerForm As Form
        Property ContainerFormMenu As MenuStrip
        Property DockingForm As IDockContent
        Property PlugInManager As PlugInManager
        Sub InitializeContainerForm()
        Event PlugInClosed As PlugInClosedHandler
        Event PlugInError As PlugInErrorHandler
        Function QueryInformation(Key As String, Queried As String, sender As String) As Object
        Sub CollectedDataChanged(sender As Object)
        Sub GraphDocChanged(GraphDoc As ISHGDocument)
        Sub PublishInformation(Receiver As String, Sender As String, Key As String, Data As Object)
        Sub SelectedGraphElementsChanged(Elements As ISHHashArrayList)
        Sub UpgradeElementProperties(BaseElement As ISHGBase, Values As ISHTypeDescriptor)
        Sub UpgradeTypeDescriptorBeforSelect(SelectedObject As ISHTypeDescriptor)
        Sub XMLDocChanged(CurrXMLDoc As XMLDoc)
    End Interface

    Public Class PlugInInfoAttribute
        Inherits Attribute

        Public Sub New(Name As String, Visible As Boolean, Description As String, Enabled As Boolean)
        End Sub
    End Class

    Public Class PlugInManager
        Public Shared Property Instance As PlugInManager
        Public ReadOnly Property SearchProviders As New Dictionary(Of String, ISearchProvider)
    End Class

    Module Host
        ''' <summary>Sets up the host, loads the plug-ins of assembly Args(0) and prints every hit for Args(2).</summary>
        Sub Main(Args As String())
            PlugInManager.Instance = New PlugInManager
            XMLProject.ActiveProject = New XMLProject With {.DefaultDataSource = Args(1)}
            For Each T In Reflection.Assembly.LoadFrom(Args(0)).GetTypes()
                If T.IsDefined(GetType(PlugInInfoAttribute), False) Then CType(Activator.CreateInstance(T), IPlugIn).InitializePlugIn(Nothing, Nothing)
            Next
            For Each Provider In PlugInManager.Instance.SearchProviders.Values
                For Each Hit In Provider.Search(Args(2))
                    Console.WriteLine(Provider.Id & ": " & Hit)
                Next
            Next
        End Sub
    End Module
End Namespace

Namespace ISH.Search
    Public Interface ISearchProvider
        ReadOnly Property Id As String
        Function Search(Text As String) As IEnumerable(Of String)
    End Interface
End Namespace

Namespace ISH.XMLStructure
    Public Class XMLProject
        Public Shared Property ActiveProject As XMLProject
        ''' <summary>The folder that holds the project's documents.</summary>
        Public Property DefaultDataSource As String
    End Class
End Namespace

Namespace ISH.XMLStructure.XMLDocument
    Public Class XMLDoc
    End Class
End Namespace

Namespace ISH.ISH2DEngine.ISHDocuments
    Public Class ISHGDocument
    End Class
End Namespace

Namespace ISH.ISH2DEngine.ISHGraphObjects
    Public Class ISHGBase
    End Class
End Namespace

Namespace ISH.ISHCollections
    Public Class ISHHashArrayList
    End Class
End Namespace

Namespace ISHObjectLibrary
    Public Class ISHTypeDescriptor
    End Class
End Namespace
