' Defines the data types of a transfer. TransferData groups outdoor and indoor units under a
' product and a system unit, and TransferEditor describes how one value is edited and bounded.
' TransferHistory records one sent item and is immutable: it is created only through its nested
' Builder, which assembles the send timestamp from separate date and time parts before Build
' copies the values. TransferHistoryCollection is a plain list of those records.
Namespace Entity

    Public Class TransferData

        Public Sub New()
        End Sub

        Public Property ProductName As String
        Public Property SystemUnit As SystemUnitEntity


        ''' <summary>
        ''' Read-only and created up front, so XmlSerializer adds the Outdoor elements to the
        ''' existing list instead of replacing it, and the list cannot be reassigned to Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("Outdoor", GetType(TransferUnit))>
        Public ReadOnly Property Outdoors As New List(Of TransferUnit)

        <System.Xml.Serialization.XmlArrayItem("Indoor", GetType(TransferUnit))>
        Public ReadOnly Property Indoors As New List(Of TransferUnit)

    End Class

    Public Class TransferEditor

        Public Sub New()

        End Sub

        Public Property Type As TransferEditorType

        Public Property Format As String

        <Global.System.ComponentModel.DefaultValueAttribute(1)> _
        Public Property ColsSpan As Integer = 1

        Public Property Width As Integer
        Public Property TopRow As Integer?
        Public Property BottomRow As Integer?

        ''' <summary>
        ''' True only when both row bounds are set; a single bound does not count as a range.
        ''' </summary>
        Public ReadOnly Property HasRange As Boolean
            Get
                Return Me.TopRow.HasValue AndAlso Me.BottomRow.HasValue
            End Get
        End Property

        ''' <summary>
        ''' The DefaultValue of 0 makes XmlSerializer omit the element when the value is 0.
        ''' </summary>
        <Global.System.ComponentModel.DefaultValueAttribute(0)> _
        Public Property MinValue As Decimal

        <Global.System.ComponentModel.DefaultValueAttribute(0)> _
        Public Property MaxValue As Decimal

        Public Property Digit() As String

        <System.Xml.Serialization.XmlArrayItem("Resource", GetType(VALRIVIA.Framework.Globalization.Localizer.ResourceItem))>
        Public ReadOnly Property Items As New List(Of VALRIVIA.Framework.Globalization.Localizer.ResourceItem)

    End Class


    Public Class TransferHistory
        Implements IEquatable(Of TransferHistory)

        ''' <summary>
        ''' Mutable counterpart used to assemble a record step by step. The same builder can be
        ''' reused, because Build copies its current values into a new instance.
        ''' </summary>
        Public Class Builder

            Public Property SendDateTime As DateTime
                Get
                    Return Me._sendDateTime
                End Get
                Set(ByVal value As DateTime)
                    Me._sendDateTime = value
                End Set
            End Property

            Public Property SendDate As DateTime
                Get
                    Return Me._sendDateTime.Date
                End Get
                Set(ByVal value As DateTime)
                    ' Replaces only the date and keeps the stored hour, minute and second: a
                    ' builder holding 13:45:30 that is given any day D ends at D 13:45:30.
                    ' Milliseconds are dropped, and setting SendDateTime afterwards overwrites
                    ' both parts.
                    Me._sendDateTime = New DateTime(value.Year, value.Month, value.Day, _sendDateTime.Hour, _sendDateTime.Minute, _sendDateTime.Second)
                End Set
            End Property

            Public Property SendTime As DynaDoctor.Time
                Get
                    Return CType(Me._sendDateTime, DynaDoctor.Time)
                End Get
                Set(ByVal value As DynaDoctor.Time)
                    ' Mirror of the SendDate setter: it keeps the stored day and takes hour,
                    ' minute and second from the Time, so SendDate and SendTime can be set in
                    ' either order.
                    Me._sendDateTime = New DateTime(Me._sendDateTime.Year, Me._sendDateTime.Month, Me._sendDateTime.Day, value.Hour, value.Minute, value.Second)
                End Set
            End Property

            Private _sendDateTime As DateTime
            Private _sendDate As DateTime
            Private _sendTime As DynaDoctor.Time

            Public Property Target As String
            Public Property Item As String
            Public Property Data As String

            Public Sub New()

            End Sub

            Public Function Build() As TransferHistory
                Return New TransferHistory(Me.SendDateTime, Me.Target, Me.Item, Me.Data)
            End Function

        End Class

        Public ReadOnly Property SendDateTime As DateTime
            Get
                Return _sendDateTime
            End Get
        End Property

        Public ReadOnly Property SendDate As DateTime
            Get
                Return Me._sendDateTime.Date
            End Get
        End Property

        Public ReadOnly Property SendTime As DynaDoctor.Time
            Get
                Return CType(Me._sendDateTime, DynaDoctor.Time)
            End Get
        End Property

        Public ReadOnly Property Target As String
            Get
                Return Me._target
            End Get
        End Property

        Public ReadOnly Property Item As String
            Get
                Return Me._item
            End Get
        End Property

        Public ReadOnly Property Data As String
            Get
                Return Me._data
            End Get
        End Property

        Private ReadOnly _sendDateTime As DateTime
        Private ReadOnly _target, _item, _data As String

        ''' <summary>
        ''' Private, so instances come only from Builder.Build, and nothing changes the fields
        ''' afterwards.
        ''' </summary>
        Private Sub New(ByVal sendDateTime As DateTime, ByVal target As String, ByVal item As String, ByVal data As String)
            Me._sendDateTime = sendDateTime
            Me._target = target
            Me._item = item
            Me._data = data
        End Sub

        Public Overrides Function ToString() As String
            ' The '/' in the date format is the current culture's date separator, so the output
            ' differs between cultures.
            Return $"SendDate:{Me.SendDate:yyyy/MM/dd} SendTime:{Me.SendTime} Target:{Me.Target} Item:{Me.Item} Data:{Me.Data}"
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing Then Return False
            If Not TypeOf obj Is TransferHistory Then Return False
            Return Me.Equals(DirectCast(obj, TransferHistory))
        End Function

        Public Overloads Function Equals(ByVal other As TransferHistory) As Boolean Implements IEquatable(Of TransferHistory).Equals
            If other Is Nothing Then Return False
            ' Strings compare ordinally. Two Nothing values count as equal, while Nothing and an
            ' empty string do not.
            Return Me.SendDate.Equals(other.SendDate) AndAlso Me.SendTime.Equals(other.SendTime) AndAlso _
                String.Equals(Me.Target, other.Target) AndAlso String.Equals(Me.Item, other.Item) AndAlso _
                String.Equals(Me.Data, other.Data)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' A Nothing string contributes 0, so a record with missing fields still hashes without
            ' throwing.
            Return 31 Xor Me.SendDate.GetHashCode Xor Me.SendTime.GetHashCode Xor If(Me.Target Is Nothing, 0, Me.Target.GetHashCode) Xor If(Me.Item Is Nothing, 0, Me.Item.GetHashCode) Xor If(Me.Data Is Nothing, 0, Me.Data.GetHashCode)
        End Function

    End Class

    ''' <summary>
    ''' Adds no behavior of its own; each constructor passes straight to List, and the last one
    ''' copies the given records in order.
    ''' </summary>
    Public Class TransferHistoryCollection
        Inherits List(Of TransferHistory)

        Public Sub New()

        End Sub

        Public Sub New(ByVal capacity As Integer)
            MyBase.New(capacity)
        End Sub

        Public Sub New(ByVal collection As IEnumerable(Of TransferHistory))
            MyBase.New(collection)
        End Sub

    End Class

End Namespace
