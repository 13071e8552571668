' Contract for objects that render themselves as a query string.
Namespace Database
Public Interface IQueryable
    Function ToQuery() As String
End Interface
End Namespace
