Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 機器一台分のグラフ設定（グラフの並び）を表します。
    ''' </summary>
    Public Class GraphSettingEntity

        ''' <summary>
        ''' Created once and exposed through the read-only Items, so the serializer fills this same
        ''' list.
        ''' </summary>
        Private ReadOnly _items As New List(Of GraphSettingItem)

        ''' <summary>
        ''' Needed by XmlSerializer; UnitNo stays 0.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(unitNo As Integer)
            Me.UnitNo = unitNo
        End Sub

        ''' <summary>機器番号</summary>
        Public Property UnitNo As Integer

        <XmlArrayItem(GetType(GraphSettingItem))>
        Public ReadOnly Property Items As List(Of GraphSettingItem)
            Get
                Return _items
            End Get
        End Property
    End Class
End Namespace
