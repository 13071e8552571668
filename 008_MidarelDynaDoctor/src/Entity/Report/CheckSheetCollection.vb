' Holds the check sheets of a report and looks them up by their Identifier key. Collections are
' equal when they contain the same sheets regardless of order, and the XOR hash ignores order to
' match. Clone rebuilds the collection from each sheet's own Clone, which in turn clones that
' sheet's items.
Imports System.Xml.Serialization
Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Collections
Namespace Entity.Report
''' <summary>
''' チェックシートコレクションクラス
''' </summary>
<XmlInclude(GetType(CheckSheetEntity))>
Public Class CheckSheetCollection
    Inherits GenericCollection(Of CheckSheetEntity)
    Implements ICloneable, IEquatable(Of CheckSheetCollection)

#Region " Public Methods "
    ''' <summary>
    ''' キーに合致するエンティティを取得します
    ''' </summary>
    ''' <param name="identifier">キー（種類＋系統No）</param>
    ''' <returns>エンティティ</returns>
    Public Function GetEntity(identifier As String) As CheckSheetEntity
        ' The search is linear and returns the first sheet whose Identifier equals the key. If no
        ' sheet matches, the result is Nothing.
        For Each entity As CheckSheetEntity In Me
            If entity.Identifier = identifier Then Return entity
        Next
        Return Nothing
    End Function
#End Region

#Region " Object "
    Public Overrides Function Equals(obj As Object) As Boolean
        If TypeOf obj Is CheckSheetCollection Then
            Return Equals(CType(obj, CheckSheetCollection))
        Else
            Return False
        End If
    End Function

#Region " IEquatable "
    Public Overloads Function Equals(other As CheckSheetCollection) As Boolean Implements IEquatable(Of CheckSheetCollection).Equals
        If other Is Nothing Then
            Return False
        End If
        ' Two collections count as equal when they hold the same sheets the same number of times, in any order.
        Return Me.HasSameItems(other)
    End Function
#End Region

    Public Overrides Function GetHashCode() As Integer
        ' Order does not change the result, which keeps equal collections hashing alike. A pair of
        ' identical sheets contributes 0.
        Dim code As Integer = 0

        For Each entity As CheckSheetEntity In Me
            code = code Xor entity.GetHashCode()
        Next

        Return code
    End Function
#End Region

#Region " ICloneable "
    ''' <summary>
    ''' The typed Clone hides any inherited Clone and casts the interface result.
    ''' </summary>
    Public Shadows Function Clone() As CheckSheetCollection
        Return DirectCast(ICloneable_Clone(), CheckSheetCollection)
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Dim copy As New CheckSheetCollection
        For Each entity As CheckSheetEntity In Me
            ' Each sheet is cloned instead of shared, so editing the copy's sheets leaves this
            ' collection's sheets unchanged.
            copy.Add(entity.Clone())
        Next

        Return copy
    End Function

#End Region
End Class
End Namespace
