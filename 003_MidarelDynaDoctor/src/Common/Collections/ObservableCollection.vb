Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.ComponentModel

Namespace Common.Collections
    ''' <summary>
    ''' 追加、削除、置換のたびに変更を通知するコレクションです。
    ''' </summary>
    Public Class ObservableCollection(Of T)
        Inherits Collection(Of T)
        Implements INotifyPropertyChanged

        ''' <summary>項目が追加、削除、置換されたときに発生します。</summary>
        Public Event CollectionChanged As EventHandler(Of NotifyCollectionChangedEventArgs)

        ''' <summary>Count または項目が変わったときに発生します。</summary>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Each override calls the base operation first, so handlers raised by OnChanged already
        ''' see the collection in its new state.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            OnChanged(NotifyCollectionChangedAction.Add, True)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            OnChanged(NotifyCollectionChangedAction.Remove, True)
        End Sub

        ''' <summary>
        ''' A replace keeps the item count the same, so only "Item[]" and CollectionChanged are
        ''' raised, not "Count".
        ''' </summary>
        Protected Overrides Sub SetItem(index As Integer, item As T)
            MyBase.SetItem(index, item)
            OnChanged(NotifyCollectionChangedAction.Replace, False)
        End Sub

        ''' <summary>
        ''' Reset raises "Count" even when the collection was already empty.
        ''' </summary>
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            OnChanged(NotifyCollectionChangedAction.Reset, True)
        End Sub

        ''' <summary>
        ''' Order per change: "Count" when the count changed, then "Item[]", then CollectionChanged.
        ''' Replace is the only case that passes countChanged False.
        ''' </summary>
        Private Sub OnChanged(action As NotifyCollectionChangedAction, countChanged As Boolean)
            If countChanged Then RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Count"))
            ' "Item[]" is the usual property name that data binding uses for the indexer, so bound
            ' views refresh their items.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Item[]"))
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(action))
        End Sub
    End Class
End Namespace
