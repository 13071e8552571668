' Stores SynchronizingEntity items in an ArrayList, with members that shadow or overload the base
' ones to take and return that type. Each entity couples an ISynchronizeInvoke object with an
' OperationElapsedEventHandler. Both are fixed at construction and exposed only through read-only
' properties.
Option Strict On
Option Explicit On 

Imports Midarel.DynaDoctor.Measurement

Namespace Entity
    Public Class SynchronizingCollection
        Inherits System.Collections.ArrayList

        Public Sub New()

        End Sub


        Default Public Shadows Property Item(ByVal index As Integer) As SynchronizingEntity
            Get
                ' CType throws InvalidCastException if another type was stored through the base
                ' ArrayList members, which still accept any Object.
                Return CType(MyBase.Item(index), SynchronizingEntity)
            End Get
            Set(value As SynchronizingEntity)
                MyBase.Item(index) = value
            End Set
        End Property


        Public Function Add(ByVal value As SynchronizingEntity) As Integer
            Return MyBase.Add(value)
        End Function

        ''' <summary>
        ''' Contains, IndexOf and Remove match by Equals, which SynchronizingEntity does not
        ''' override. Only the same instance is found, not a different one holding the same object
        ''' and handler.
        ''' </summary>
        Public Function Contains(ByVal value As SynchronizingEntity) As Boolean
            Return MyBase.Contains(value)
        End Function

        Public Sub CopyTo(ByVal array() As SynchronizingEntity, ByVal index As Integer)
            MyBase.CopyTo(array, index)
        End Sub

        Public Function IndexOf(ByVal value As SynchronizingEntity) As Integer
            Return MyBase.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As SynchronizingEntity)
            MyBase.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As SynchronizingEntity)
            MyBase.Remove(value)
        End Sub

    End Class


    Public Class SynchronizingEntity
        Public ReadOnly Property SynchronizingObject As System.ComponentModel.ISynchronizeInvoke
            Get
                Return _synchronizingObject
            End Get
        End Property
        Private _synchronizingObject As System.ComponentModel.ISynchronizeInvoke

        Public ReadOnly Property EventHandler As OperationElapsedEventHandler
            Get
                Return _eventHandler
            End Get
        End Property
        Private _eventHandler As OperationElapsedEventHandler


        ''' <summary>
        ''' Neither argument is checked, so either property can return Nothing.
        ''' </summary>
        Public Sub New(synchronizingObject As System.ComponentModel.ISynchronizeInvoke, eventHandler As OperationElapsedEventHandler)

            _synchronizingObject = synchronizingObject
            _eventHandler = eventHandler

        End Sub

    End Class

End Namespace
