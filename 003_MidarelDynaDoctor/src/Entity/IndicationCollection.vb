' Lookups over a collection of IndicationEntity objects, each with a Name, a Section and a list of
' IndicationItem entries. Entities are found by name or section, and items by name, by group
' flags, by section and by number. A group request matches an item when every bit of the requested
' group is also set in the item's Group. Single lookups return the first match in entity order and
' then item order, or Nothing. List lookups build a new list on each call, which is empty when
' nothing matches.
Imports System.Xml.Serialization

Namespace Entity
<XmlInclude(GetType(IndicationEntity))>
Public Class IndicationCollection
    Inherits VALRIVIA.Framework.Collections.GenericCollection(Of IndicationEntity)

    ''' <summary>
    ''' String.Equals is true when both arguments are Nothing, so a Nothing name matches an entity
    ''' whose Name is Nothing.
    ''' </summary>
    Public Function GetEntityByName(name As String) As IndicationEntity
        For Each e As IndicationEntity In Me
            If String.Equals(name, e.Name) Then
                Return e
            End If
        Next

        Return Nothing
    End Function

    Public Function GetEntityBySection(section As String) As IndicationEntity
        For Each e As IndicationEntity In Me
            If String.Equals(section, e.Section) Then
                Return e
            End If
        Next

        Return Nothing
    End Function

    Public Function GetItem(group As DynaDoctor.IndicationGroup, section As String, no As Integer) As IndicationItem
        For Each e As IndicationEntity In Me
            ' The VB "=" operator treats Nothing and "" as equal, unlike the String.Equals used in
            ' GetEntityBySection.
            If e.Section = section Then
                For Each item As IndicationItem In e.Items
                    ' With a requested group of bits 011, an item group of 111 matches but 001
                    ' does not; a group of zero matches every item.
                    If (item.Group And group) = group AndAlso
                        item.No = no Then
                        Return item
                    End If
                Next
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Searches every entity, whatever its section, and returns the first item with that name.
    ''' </summary>
    Public Function GetItemByName(ByVal name As String) As IndicationItem
        For Each e As IndicationEntity In Me
            For Each item As IndicationItem In e.Items
                If item.Name = name Then
                    Return item
                End If
            Next
        Next

        Return Nothing
    End Function

    Public Function GetIndicationCollection(group As DynaDoctor.IndicationGroup) As List(Of IndicationItem)
        Dim ret As New List(Of IndicationItem)

        For Each e As IndicationEntity In Me
            For Each item As IndicationItem In e.Items
                If (item.Group And group) = group Then
                    ret.Add(item)
                End If
            Next
        Next

        Return ret
    End Function

    Public Function GetIndicationCollection(group As DynaDoctor.IndicationGroup, section As String) As List(Of IndicationItem)
        Dim ret As New List(Of IndicationItem)

        ' Every entity with the given section contributes items, whereas GetItem stops at the
        ' first match.
        For Each e As IndicationEntity In Me
            If e.Section = section Then
                For Each item As IndicationItem In e.Items
                    If (item.Group And group) = group Then
                        ret.Add(item)
                    End If
                Next
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Flattens all items, keeping entity order and then item order within each entity.
    ''' </summary>
    Public Function ToItemList() As IList(Of IndicationItem)
        Dim ret As New List(Of IndicationItem)

        For Each e As IndicationEntity In Me
            For Each item As IndicationItem In e.Items
                ret.Add(item)
            Next
        Next

        Return ret
    End Function

End Class ' IndicationCollection

End Namespace
