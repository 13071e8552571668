Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 機器ごとのグラフ設定の一覧を表します。
    ''' </summary>
    Public Class GraphSettingCollection

        ''' <summary>
        ''' Created once and exposed through the read-only Settings, so the serializer fills this
        ''' same list.
        ''' </summary>
        Private ReadOnly _settings As New List(Of GraphSettingEntity)

        ''' <summary>現在の機器番号</summary>
        Public Property CurrentUnitNo As Integer

        <XmlArrayItem(GetType(GraphSettingEntity))>
        Public ReadOnly Property Settings As List(Of GraphSettingEntity)
            Get
                Return _settings
            End Get
        End Property

        ''' <summary>
        ''' 現在の機器番号のグラフ設定。ない場合は Nothing です。
        ''' </summary>
        <XmlIgnore()>
        Public ReadOnly Property CurrentSetting As GraphSettingEntity
            Get
                ' Searched on every read: the first setting whose UnitNo equals CurrentUnitNo, so
                ' with duplicate numbers the later ones are never returned.
                Return _settings.FirstOrDefault(Function(x) x.UnitNo = Me.CurrentUnitNo)
            End Get
        End Property
    End Class
End Namespace
