' Holds graph items, each tied to a spreadsheet sheet and a cell position, and finds the item
' registered for a given sheet and position. GraphItemEntity values are fixed at construction, and
' GetEntity scans the collection in insertion order.
Imports Midarel.DynaTrend.Entity
Imports VALRIVIA.Framework.Collections
Imports VALRIVIA.Framework.Entity
Imports System.ComponentModel
Imports GrapeCity.Win.ElTabelleSheet
Imports VALRIVIA.Framework.Common
Imports VALRIVIA.Framework.UI.Forms.Control

Namespace Entity

    Public Class GraphItemCollection
        Inherits GenericCollection(Of GraphItemEntity)

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Matches sheets by Name rather than by reference, so a different sheet object with the
        ''' same name still matches. Positions are compared with the Position = operator. Returns
        ''' the first match, or Nothing when no item matches or the collection is empty.
        ''' </summary>
        Public Function GetEntity(sheet As BasicSheet, position As Position) As GraphItemEntity
            Dim entity As GraphItemEntity = Nothing

            For i = 0 To Me.Count - 1
                If Me(i).Sheet.Name = sheet.Name AndAlso Me(i).Position = position Then
                    entity = Me(i)
                    Exit For
                End If
            Next

            Return entity
        End Function
    End Class

    ''' <summary>
    ''' Sheet and position can be set only through the constructor, so an item's lookup key never
    ''' changes after it is added.
    ''' </summary>
    Public Class GraphItemEntity
        Public ReadOnly Property Sheet As BasicSheet
            Get
                Return _sheet
            End Get
        End Property
        Private _sheet As BasicSheet

        Public ReadOnly Property Position As Position
            Get
                Return _position
            End Get
        End Property
        Private _position As Position

        Public Sub New(sheet As BasicSheet, position As Position)
            Me._sheet = sheet
            Me._position = position
        End Sub
    End Class
End Namespace
