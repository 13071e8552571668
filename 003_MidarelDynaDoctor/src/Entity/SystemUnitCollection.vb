' Keeps SystemUnitEntity items and lets callers add or update units by number and equipment type.
' AddSystemUnit filters one type's units through GetSystemUnitCollection, then either appends a
' new entity or rewrites an existing one, and re-sorts afterwards. GetSystemUnit sorts before
' every binary search, so lookups stay correct after fields are edited in place.
Option Strict On
Option Explicit On 

Imports VALRIVIA.Framework.Collections

Namespace Entity
    Public Class SystemUnitCollection
        Inherits GenericCollection(Of SystemUnitEntity)
        Implements ICloneable

        ''' <summary>
        ''' New units added through this overload start with Use set to False.
        ''' </summary>
        Public Sub AddSystemUnit(no As Integer, type As EquipmentType)
            AddSystemUnit(no, type, False)
        End Sub

        ''' <summary>
        ''' LocalPreparation units are matched by number, so several can coexist. For every other
        ''' type, the first unit of that type is reused and its number overwritten. For example,
        ''' adding unit 5 when unit 2 of that type exists turns unit 2 into unit 5 instead of adding
        ''' a second unit.
        ''' </summary>
        Public Sub AddSystemUnit(no As Integer, type As EquipmentType, use As Boolean)
            Select Case type
                Case EquipmentType.LocalPreparation
                    Dim subCollection = Me.GetSystemUnitCollection(type)
                    Dim entity = subCollection.GetSystemUnit(no, type)
                    If entity Is Nothing Then
                        Me.Add(New SystemUnitEntity(no, type, use))
                    Else
                        entity.No = no
                        entity.Type = type
                        entity.Use = use
                    End If

                Case Else
                    Dim subCollection = Me.GetSystemUnitCollection(type)
                    If subCollection.Count = 0 Then
                        Me.Add(New SystemUnitEntity(no, type, use))
                    Else
                        Dim entity = GetSystemUnit(subCollection(0).No, subCollection(0).Type)
                        entity.No = no
                        entity.Type = type
                        entity.Use = use
                    End If

            End Select
            ' Changing No changes the entity's Key, so the list is re-sorted to restore the order
            ' that GetSystemUnit's binary search depends on.
            Me.Sort()
        End Sub

        Public Function GetSystemUnitCollection(type As EquipmentType) As SystemUnitCollection
            Dim subCollection = New SystemUnitCollection
            For Each entity As SystemUnitEntity In Me
                If entity.Type = type Then
                    subCollection.Add(entity)
                End If
            Next
            Return subCollection
        End Function


        Public Function GetSystemUnit(no As Integer, type As EquipmentType) As SystemUnitEntity
            Me.Sort()
            Dim e As New SystemUnitEntity(no, type)
            Dim i As Integer = Me.BinarySearch(e)
            ' A negative index means no unit has this number and type, and the caller gets
            ' Nothing.
            If i < 0 Then
                Return Nothing
            Else
                Return Me(i)
            End If
        End Function

        Public Overloads Function Clone() As SystemUnitCollection
            Return DirectCast(CloneableClone(), SystemUnitCollection)
        End Function

        Private Overloads Function Clone1() As Object Implements ICloneable.Clone
            Dim clonedColl As New SystemUnitCollection
            ' Each unit is cloned, so the copy can be edited without touching this collection's
            ' entities.
            For Each collItem As SystemUnitEntity In Me
                clonedColl.Add(collItem.Clone())
            Next
            Return clonedColl
        End Function

    End Class
End Namespace
