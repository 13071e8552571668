Imports VALRIVIA.Framework.Collections
Namespace Entity
''' <summary>
''' 馬力組合せコレクションクラス
''' </summary>
Public Class HorsepowerCombination
    Inherits GenericCollection(Of Double)
    Implements IEquatable(Of HorsepowerCombination)

#Region "IEquatable(Of HorsepowerCombination)"
    Public Overrides Function Equals(obj As Object) As Boolean
        If Not TypeOf obj Is HorsepowerCombination Then
            Return False
        Else
            Return Equals(DirectCast(obj, HorsepowerCombination))
        End If
    End Function

    Public Overloads Function Equals(other As HorsepowerCombination) As Boolean Implements IEquatable(Of HorsepowerCombination).Equals
        If other Is Nothing Then
            Return False
        End If

        ' Equal when both hold the same values the same number of times, so the order of the values does not matter.
        Return Me.HasSameItems(other)
    End Function
#End Region

#Region "Objectのメソッドをオーバーライド"
    Public Overrides Function GetHashCode() As Integer
        ' XOR keeps the code independent of order. An empty combination gives 0.
        Dim code As Integer = 0

        For Each Value As Double In Me
            code = code Xor Value.GetHashCode()
        Next

        Return code
    End Function
#End Region

End Class

End Namespace
