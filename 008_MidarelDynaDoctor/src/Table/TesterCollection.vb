' Holds Tester records in a GenericCollection and adds lookup by ID, item-by-item cloning, and
' equality and hashing based on the contained testers. GetEntity walks the items in order. Clone
' fills a new collection from each item's Clone. GetHashCode combines the item hashes with XOR, so
' the result does not depend on item order.
Imports VALRIVIA.Framework.Collections

Namespace Table

    ''' <summary>
    ''' 試運転リストコレクション
    ''' </summary>
    Public Class TesterCollection
        Inherits VALRIVIA.Framework.Collections.GenericCollection(Of Tester)
        Implements ICloneable, IEquatable(Of TesterCollection)

        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(collection As IEnumerable(Of Tester))
            MyBase.New(collection)
        End Sub

        ''' <summary>
        ''' 指定したIDの試運転情報を取得する
        ''' </summary>
        ''' <param name="id">取得するID</param>
        ''' <returns></returns>
        Public Function GetEntity(id As Integer) As Tester
            ' Linear scan that returns the first tester whose ID matches, so among duplicate IDs
            ' the later ones are never returned. It returns Nothing when nothing matches or the
            ' collection is empty.
            For Each entity As Tester In Me
                If entity.ID = id Then
                    Return entity
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Shadows the inherited Clone so it returns a TesterCollection; both this method and
        ''' ICloneable.Clone end up in CloneableClone.
        ''' </summary>
        Public Shadows Function Clone() As TesterCollection
            Return DirectCast(CloneableClone(), TesterCollection)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Dim ret As New TesterCollection
            ' Each item's own Clone result, cast to Tester, is added in enumeration order.
            For Each entity As Tester In Me
                ret.Add(DirectCast(entity.Clone(), Tester))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        Public Overloads Overrides Function Equals(obj As Object) As Boolean
            ' Nothing and other types give False.
            If TypeOf obj IsNot TesterCollection Then
                Return False
            Else
                Return Me.Equals(DirectCast(obj, TesterCollection))
            End If
        End Function
        Public Overloads Function Equals(other As TesterCollection) As Boolean Implements IEquatable(Of TesterCollection).Equals
            If other Is Nothing Then
                Return False
            Else
                ' Equality is decided by matching every entry one to one, so entry order does not matter.
                Return Me.HasSameItems(other)
            End If
        End Function
        ''' <summary>
        ''' ハッシュコード生成
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Function GetHashCode() As Integer
            ' Starting from 0 means an empty collection hashes to 0. A tester that appears twice
            ' cancels itself, so {A, A} hashes the same as an empty collection.
            Dim hash As Integer = 0
            For Each entity As Tester In Me
                hash = hash Xor entity.GetHashCode
            Next
            Return hash
        End Function

    End Class

End Namespace
