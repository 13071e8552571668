' Chooses a coefficient for a raw flow value by scanning the entities for the first one whose
' half-open range Minimum ≤ value < Maximum contains it. GetValue wraps that lookup and falls back
' to 1 when nothing matches.
Imports VALRIVIA.Framework.Collections
Namespace Entity
''' <summary>
''' 係数コレクションクラス
''' </summary>
Public Class CoefficientCollection
    Inherits GenericCollection(Of CoefficientEntity)

#Region " Getメソッド "

    ''' <summary>
    ''' 指定された原流量の属する係数エンティティを取得します
    ''' </summary>
    ''' <param name="original">原流量</param>
    ''' <returns>係数エンティティ</returns>
    ''' <remarks>対象が見つからない場合は[Nothing]が返されます。</remarks>
    Public Function GetEntity(original As Double) As CoefficientEntity
        ' Enumeration order settles overlaps and boundaries: with ranges 0–10 and 10–20, a value
        ' of 10 skips the first because Maximum is exclusive. NaN fails both comparisons, so it
        ' never matches.
        For Each entity As CoefficientEntity In Me
            If entity.Minimum <= original AndAlso original < entity.Maximum Then Return entity
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 原流量に該当する係数を取得する
    ''' </summary>
    ''' <param name="original">原流量</param>
    ''' <returns>係数</returns>
    ''' <remarks>原流量に該当するコレクションがない場合は[1]を返します。</remarks>
    Public Function GetValue(original As Double) As Double
        Dim coefficient As CoefficientEntity = GetEntity(original)
        ' Returning 1 means multiplying by the result leaves the flow unchanged when no range
        ' applies.
        Return If(coefficient Is Nothing, 1, coefficient.Value)
    End Function

#End Region

End Class
End Namespace
