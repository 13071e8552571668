' A collection of HorsepowerCombinationDetailItem whose equality depends on its contents. Equals
' defers to HasSameItems, and GetHashCode combines the items' hashes with XOR.
Namespace Entity

  ''' <summary>
  ''' 台数組合せの内訳
  ''' </summary>
  Public Class HorsepowerCombinationDetail
    Inherits VALRIVIA.Framework.Collections.GenericCollection(Of HorsepowerCombinationDetailItem)
    Implements IEquatable(Of HorsepowerCombinationDetail)

    '''<remarks>OverridesはVB.NETのキーワード。C#の場合、不要</remarks>
    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean

      If Not TypeOf obj Is HorsepowerCombinationDetail Then
        Return False
      End If

      Return Equals(DirectCast(obj, HorsepowerCombinationDetail))

    End Function

    ''' <summary>
    ''' 等価比較
    ''' </summary>
    ''' <param name="other">比較オブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Overloads Function Equals(ByVal other As HorsepowerCombinationDetail) As Boolean Implements IEquatable(Of HorsepowerCombinationDetail).Equals

      If other Is Nothing Then
        Return False
      End If

      ' Equality compares the items regardless of order, counting how often each one occurs.
      Return Me.HasSameItems(other)

    End Function

    ''' <summary>ハッシュ値の取得</summary>
    Public Overrides Function GetHashCode() As Integer

      ' XOR does not depend on order, so the same items in another order hash alike, which agrees
      ' with Equals. A pair of equal items cancels out, so the collection {a, a} hashes the same
      ' as an empty one.
      Dim ret As Integer = 0

      For Each entity As HorsepowerCombinationDetailItem In Me

        ret = ret Xor entity.GetHashCode()

      Next

      Return ret

    End Function

  End Class

End Namespace
