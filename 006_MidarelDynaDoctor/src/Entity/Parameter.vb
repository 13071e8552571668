' Holds the application's settings, stored as XML, with defaults for the project, recording and
' serial settings set in the constructor.
Namespace Entity
    Public Class Parameter
        Public Sub New()
            ProjectSetting = New ProjectEntity()
            RecordSetting = New RecordEntity(FileType.EDF, SystemType.RUN, Cycle.[Daily]) With {.Interval = Interval._10S}
            SerialSetting = New SerialSettingEntity()
        End Sub

        ''' <summary>
        ''' XmlIgnore keeps this and ProjectSetting out of the saved XML, so after loading both hold
        ''' only what the initializer and constructor create.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property EquipmentCollection As New EquipmentCollection

        Public Property GraphSettingCollection As New GraphSettingCollection

        <System.Xml.Serialization.XmlArray("History"), System.Xml.Serialization.XmlArrayItem(GetType(HistoryEntity))>
        Public Property HistoryCollection As New HistoryCollection

        <System.Xml.Serialization.XmlIgnore()>
        Public Property ProjectSetting As ProjectEntity

        Public Property RecordSetting As RecordEntity
        Public Property SerialSetting As SerialSettingEntity
        Public Property ViewTimeFormat As ViewTimeFormat

        Public Function GetEquipmentTags() As IEnumerable(Of String)
            ' Joins in-use system units with the equipment list by type and number and returns
            ' each match's Layout; units with no matching equipment are skipped.
            Return From systemUnit In ProjectSetting.SystemUnitCollection
                   Where systemUnit.Use
                   Let equipment = EquipmentCollection.GetEquipment(systemUnit.Type, systemUnit.No)
                   Where equipment IsNot Nothing
                   Select equipment.Layout
        End Function
    End Class
End Namespace
