Namespace DataSearch.Core
    ''' <summary>Finds the documents of a data source folder whose text holds a given text.</summary>
    Public Class DocSearchProvider
        Implements ISH.Search.ISearchProvider

        Public Shared Property Instance As DocSearchProvider
        Private ReadOnly Source As String

        Public Sub New(Source As String)
            Me.Source = Source
        End Sub

        Public ReadOnly Property Id As String = "DocSearch" Implements ISH.Search.ISearchProvider.Id

        Public Function Search(Text As String) As IEnumerable(Of String) Implements ISH.Search.ISearchProvider.Search
            ' Scans only the top level of Source, reads each whole file and matches Text
            ' case-sensitively, returning bare file names; the query is lazy, so files are read
            ' while the result is enumerated, not at this call.
            Return From F In IO.Directory.GetFiles(Source) Where IO.File.ReadAllText(F).Contains(Text) Select IO.Path.GetFileName(F)
        End Function
    End Class
End Namespace
