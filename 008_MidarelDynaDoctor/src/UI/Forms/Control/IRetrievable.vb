Imports Midarel.DynaDoctor.Entity

Namespace UI.Forms.Control
    Public Interface IRetrievable

        ''' <summary>
        ''' Yields the RetrieveEntity values the implementing control offers for retrieval.
        ''' </summary>
        Function GetRetrieveValues() As IEnumerable(Of RetrieveEntity)
    End Interface
End Namespace
