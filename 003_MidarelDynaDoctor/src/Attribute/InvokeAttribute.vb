Namespace Attribute
    ''' <summary>
    ''' 加工名（識別子）でリフレクション呼び出しされるメソッドを示します。
    ''' </summary>
    <AttributeUsage(AttributeTargets.Method, AllowMultiple:=False, Inherited:=True)>
    Public NotInheritable Class InvokeAttribute
        Inherits System.Attribute

        ''' <summary>
        ''' Stores the identifier exactly as given; null, empty or repeated identifiers are not
        ''' checked here. AllowMultiple:=False allows one identifier per method.
        ''' </summary>
        Public Sub New(identifier As String)
            Me.Identifier = identifier
        End Sub

        ''' <summary>識別子</summary>
        Public ReadOnly Property Identifier As String
    End Class
End Namespace
