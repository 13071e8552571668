Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' IPDU の表（列の定義と各行）を表します。
    ''' </summary>
    Public Class IpduData

        ''' <summary>
        ''' Both collections are created with the table and never replaced; the get-only properties
        ''' return these same objects, so edits through them change this table.
        ''' </summary>
        Private ReadOnly _columns As New IpduColumnCollection
        Private ReadOnly _items As New IpduItemCollection

        ''' <summary>
        ''' Each Columns entry is written as an IpduColumn element.
        ''' </summary>
        <XmlArrayItem(GetType(IpduColumn))>
        Public ReadOnly Property Columns As IpduColumnCollection
            Get
                Return _columns
            End Get
        End Property

        <XmlArrayItem(GetType(IpduItem))>
        Public ReadOnly Property Items As IpduItemCollection
            Get
                Return _items
            End Get
        End Property
    End Class
End Namespace
