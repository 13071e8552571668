' Pairs a commissioning command with a message, and keeps these pairs in a collection that finds
' an entry by its command. The DefaultValue attributes match what the constructor assigns, so XML
' serialization leaves out members that still hold those values.
Imports System.Xml.Serialization
Namespace Entity
    Public Class CommissioningCommandEntity

#Region "Field"
        Private _Command As CommissioningCommand
        Private _Message As String
#End Region

        Public Sub New()
            Command = CommissioningCommand.None
            Message = String.Empty
        End Sub

        <System.ComponentModel.DefaultValue(CommissioningCommand.None)>
        Public Property Command() As CommissioningCommand
            Get
                Return _Command
            End Get
            Set(value As CommissioningCommand)
                _Command = value
            End Set
        End Property

        <System.ComponentModel.DefaultValue("")>
        Public Property Message() As String
            Get
                Return _Message
            End Get
            Set(value As String)
                _Message = value
            End Set
        End Property

    End Class

    <XmlInclude(GetType(CommissioningCommandEntity))>
    Public Class CommissioningCommandCollection
        Inherits VALRIVIA.Framework.Collections.GenericCollection(Of CommissioningCommandEntity)

        ''' <summary>
        ''' Scans in collection order and returns the first entity whose Command matches, so with
        ''' duplicates the earlier one wins; returns Nothing when none matches, and callers must
        ''' check for that.
        ''' </summary>
        Public Function GetEntity(ByVal command As CommissioningCommand) As CommissioningCommandEntity
            For Each entity As CommissioningCommandEntity In Me
                If entity.Command = command Then
                    Return entity
                End If
            Next
            Return Nothing
        End Function

    End Class
End Namespace
