' Registers one shared document search provider with the plug-in manager as soon as the plug-in
' object is constructed. Apart from that, it meets the plug-in interface with members that do no
' work. Registration runs in the constructor, not in InitializePlugIn. A shared provider instance
' makes repeated construction register only once.
Imports ISH.PlugInLib
Imports ISH.XMLStructure.XMLDocument
Imports ISHObjectLibrary
Imports WeifenLuo.WinFormsUI.Docking
Imports ISH.ISHCollections
Imports ISH.ISH2DEngine.ISHDocuments
Imports ISH.ISH2DEngine.ISHGraphObjects
Imports ISH.XMLStructure
Imports ISH.Search
Imports DataSearch.Core
Imports System.Windows.Forms


<PlugInInfoAttribute("Daten Suche_Service", False, "Daten Suche Service.", True)>
Public Class DataSearch_Service
    Implements IPlugIn


    Public Sub New()
        ' Registration happens at construction, so by the time InitializePlugIn is called there is
        ' nothing left for it to do.
        RegisterSearchProvider()
    End Sub

    Private Sub RegisterSearchProvider()

        ' With no plug-in manager there is nowhere to register, so the provider stays unset and a
        ' later construction can try again.
        If PlugInManager.Instance Is Nothing Then
            Exit Sub
        End If

        ' The shared Instance is a once-only guard: a second construction finds it set and adds
        ' nothing, so the manager never gets a second provider from here.
        If DocSearchProvider.Instance IsNot Nothing Then
            Exit Sub
        End If

        ' The provider is built over the active project's default data source as it is at this
        ' moment; because of the guard, a later project change does not rebuild it here.
        DocSearchProvider.Instance = New DocSearchProvider(XMLProject.ActiveProject.DefaultDataSource)
        ' The manager's SearchProviders collection keys the provider by its own Id.
        PlugInManager.Instance.SearchProviders.Add(DocSearchProvider.Instance.Id, DocSearchProvider.Instance)

    End Sub

    Public Function InitializePlugIn(ByVal GraphDoc As ISHGDocument, ByVal CurrXMLDoc As XMLDoc) As Boolean Implements IPlugIn.InitializePlugIn
        Return True
    End Function

    Public Function ShutDownPlugIn() As Boolean Implements IPlugIn.ShutDownPlugIn
        Return True
    End Function

    ''' <summary>
    ''' The getter returns Nothing and the setter discards its value, so this plug-in supplies no
    ''' form; the menu, docking and manager properties below behave the same way.
    ''' </summary>
    Public Property ContainerForm As Form Implements IPlugIn.ContainerForm
        Get
            Return Nothing
        End Get
        Set(value As Form)

        End Set
    End Property

    Public Property ContainerFormMenu As MenuStrip Implements IPlugIn.ContainerFormMenu
        Get
            Return Nothing
        End Get
        Set(value As MenuStrip)

        End Set
    End Property

    Public Property DockingForm As IDockContent Implements IPlugIn.DockingForm
        Get
            Return Nothing
        End Get
        Set(value As IDockContent)

        End Set
    End Property

    Public Property PlugInManager As PlugInManager Implements IPlugIn.PlugInManager
        Get
            Return Nothing
        End Get
        Set(value As PlugInManager)

        End Set
    End Property

    Public Sub InitializeContainerForm() Implements IPlugIn.InitializeContainerForm

    End Sub

    Public Event PlugInClosed As PlugInClosedHandler Implements IPlugIn.PlugInClosed

    Public Event PlugInError As PlugInErrorHandler Implements IPlugIn.PlugInError

    ''' <summary>
    ''' Every query answers Nothing, whatever the key or sender.
    ''' </summary>
    Public Function QueryInformation(Key As String, Queried As String, sender As String) As Object Implements IPlugIn.QueryInformation
        Return Nothing
    End Function

    Public Sub CollectedDataChanged(ByVal sender As Object) Implements IPlugIn.CollectedDataChanged

    End Sub

    Public Sub GraphDocChanged(ByVal GraphDoc As ISHGDocument) Implements IPlugIn.GraphDocChanged

    End Sub

    Public Sub PublishInformation(Receiver As String, Sender As String, Key As String, Data As Object) Implements IPlugIn.PublishInformation

    End Sub

    Public Sub SelectedGraphElementsChanged(Elements As ISHHashArrayList) Implements IPlugIn.SelectedGraphElementsChanged

    End Sub

    Public Sub UpgradeElementProperties(BaseElement As ISHGBase, Values As ISHTypeDescriptor) Implements IPlugIn.UpgradeElementProperties

    End Sub

    Public Sub UpgradeTypeDescriptorBeforSelect(SelectedObject As ISHTypeDescriptor) Implements IPlugIn.UpgradeTypeDescriptorBeforSelect

    End Sub

    Public Sub XMLDocChanged(CurrXMLDoc As XMLDoc) Implements IPlugIn.XMLDocChanged

    End Sub

End Class
