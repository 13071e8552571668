' Gives record types a Clone that casts the inherited ShallowClone result to T.
Imports VALRIVIA.Framework

Namespace Table
    Public MustInherit Class AbstractRecord(Of T)
        Inherits AbstractEntity

        Public Function Clone() As T
            Return DirectCast(ShallowClone(), T)
        End Function

    End Class
End Namespace
