''' <summary>
''' Checks that the plug-in registers, with the shared PlugInManager, a provider that searches the
''' active project's data folder. Folder writes each text to a numbered .xml file in a fresh
''' temporary folder, and Reset restores the shared manager, provider and project between tests. The
''' second test expects no registration without a manager, and expects the first registration to be
''' kept afterwards.
''' </summary>
Public Class PlugInTests
    Private Function Folder(ParamArray Texts As String()) As String
        Dim Path = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        For I = 0 To Texts.Length - 1
            IO.File.WriteAllText(IO.Path.Combine(Path, I & ".xml"), Texts(I))
        Next
        Return Path
    End Function

    Private Sub Reset(Manager As PlugInManager, Source As String)
        PlugInManager.Instance = Manager
        DocSearchProvider.Instance = Nothing
        XMLProject.ActiveProject = New XMLProject With {.DefaultDataSource = Source}
    End Sub

    <Fact>
    Public Sub ConstructionRegistersAProviderThatSearchesTheDocuments()
        Reset(New PlugInManager, Folder("<d>red fox</d>", "<d>blue</d>", "<d>a red hen</d>"))
        Dim PlugIn As New DataSearch_Service()
        Assert.True(PlugIn.InitializePlugIn(Nothing, Nothing))
        Dim Provider = PlugInManager.Instance.SearchProviders(DocSearchProvider.Instance.Id)
        ' Texts 0 and 2 hold "red". The hits are sorted because GetFiles gives no fixed order.
        Assert.Equal({"0.xml", "2.xml"}, Provider.Search("red").OrderBy(Function(Name) Name))
    End Sub

    <Fact>
    Public Sub RegistersOnlyWithAManagerAndOncePerProcess()
        Reset(Nothing, Folder("<d>red</d>"))
        Dim PlugIn As New DataSearch_Service()
        Assert.Null(DocSearchProvider.Instance)
        PlugInManager.Instance = New PlugInManager
        PlugIn = New DataSearch_Service()
        XMLProject.ActiveProject = New XMLProject With {.DefaultDataSource = Folder("<d>red</d>", "<d>red</d>")}
        PlugIn = New DataSearch_Service()
        ' Both files in the new folder match, so getting only 0.xml shows the provider still
        ' searches the first, one-file folder.
        Assert.Equal({"0.xml"}, PlugInManager.Instance.SearchProviders.Values.Single().Search("red"))
    End Sub
End Class
