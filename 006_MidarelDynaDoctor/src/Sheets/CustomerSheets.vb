' Fills a sheet from an imported customer DataSet, laid out by the "Customer" template read when
' the sheet is built. Each template table names a DataSet table, and each of its rows names a
' source column and the sheet column to write. SetValue walks the data rows and template fields,
' and GetValue turns one field into a cell value by looking up equipment numbers or gathering
' linked preparation rows.
Imports System.Data
Imports VALRIVIA.Framework.Common
Imports VALRIVIA.Framework.UI.Forms.Control
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.UI.Forms.Control

Namespace Sheets
    Public Class CustomerSheets
        Inherits AbstractSheets

        Enum Columns
            ProjectName
            UserName
            HydroUnit
            HeaterCapacity
            OutdoorUnit
            TankCapacity
            LocalPreparation
        End Enum

        Private _customer As DataSet
        Private _equipmentCollection As EquipmentCollection
        Public Property DataSetEntity As DataSetEntity

        Public Sub New(ByVal baseSheets As BaseSheet, ByVal customer As DataSet, ByVal equipmentCollection As EquipmentCollection)
            MyBase.New(baseSheets)
            _customer = customer
            _equipmentCollection = equipmentCollection
            Dim customerManager As New CustomerManager()
            ' Read throws when the template file or the "Customer" template is missing, so
            ' construction fails in that case.
            _DataSetEntity = customerManager.Read("Customer")
        End Sub

        Public Overrides Sub SetValue()
            Try
                BaseSheets.BeginUpdate()
                ' Templates are sorted so that tables are visited in a fixed order. The table from
                ' GetFormat(1) sets the number of sheet rows, and every other template table is
                ' read at the same row indexes, so each needs at least as many rows.
                DataSetEntity.Items.Sort()
                Dim table = _customer.Tables(DataSetEntity.Items.GetFormat(1).Name)
                BaseSheets.MaxRows = table.Rows.Count

                For i As Integer = 0 To BaseSheets.MaxRows - 1
                    For Each templateTable As DataTableEntity In DataSetEntity.Items
                        Dim dataTable = _customer.Tables(templateTable.Name)
                        For Each row As DataRowEntity In templateTable.Items
                            BaseSheets.SetValue(row.No, i, GetValue(dataTable, row, i))
                        Next
                    Next
                Next
            Finally
                BaseSheets.EndUpdate()
            End Try
        End Sub

        Public Function GetValue(table As DataTable, item As DataRowEntity, index As Integer) As Object
            Dim result As Object = Nothing
            If String.Equals(item.Type, "equipment", StringComparison.InvariantCultureIgnoreCase) Then
                ' Equipment fields store the equipment's No, looked up by the cell text; text that
                ' matches no equipment leaves the value Nothing.
                Dim equipmentEntity As AbstractEquipment = _equipmentCollection.GetEquipment(table.Rows(index)(item.Name).ToString())
                If equipmentEntity IsNot Nothing Then result = equipmentEntity.No
            ElseIf String.Equals(item.Type, "preparation", StringComparison.InvariantCultureIgnoreCase) Then
                Dim dataTableEntity As DataTableEntity = item.Items.GetFormat(1)
                Dim childTable = _customer.Tables(dataTableEntity.Name)
                Dim list As New List(Of String)
                ' Every child row whose item.No column equals this row's item.Name value adds its
                ' nested field values to one list, so the result is all matches joined by spaces;
                ' no match leaves Nothing.
                For i As Integer = 0 To childTable.Rows.Count - 1
                    ''准备间表中位于方案下
                    If String.Equals(childTable.Rows(i)(item.No).ToString(), table.Rows(index)(item.Name).ToString()) Then
                        For Each templateTable As DataTableEntity In item.Items
                            For Each row As DataRowEntity In templateTable.Items
                                Dim value As Object = GetValue(childTable, row, i)
                                If value IsNot Nothing Then list.Add(value.ToString())
                            Next
                        Next
                        result = String.Join(" ", list.ToArray())
                    End If
                Next
            Else
                result = table.Rows(index)(item.Name).ToString()
            End If

            Return result
        End Function
    End Class
End Namespace
