' Groups one information record with a model collection and a result collection as a single data
' set. The three parts are fixed at construction and exposed read-only, but the properties return
' the live parts, so edits made through them change this set. ChangeReportNo and Trim fan out to
' the parts. Cloning goes through the nested Builder to reach the private constructor, and
' equality and hashing combine all three parts.
Namespace Table.DataSet

    Public Class IceDataSet : Implements ICloneable, IEquatable(Of IceDataSet)

        Private _information As IceInformation

        Private _models As IceModelCollection

        Private _results As IceResultCollection


#Region "プロパティ"

        Public ReadOnly Property Information As IceInformation
            Get
                Return _information
            End Get
        End Property

        Public ReadOnly Property Models As IceModelCollection
            Get
                Return _models
            End Get
        End Property

        Public ReadOnly Property Results As IceResultCollection
            Get
                Return _results
            End Get
        End Property

#End Region

#Region "コンストラクタ"

        Public Sub New()
            ' Starts with a fresh part of each kind, so a set made this way has no Nothing field.
            Me.New(New IceInformation, New IceModelCollection, New IceResultCollection)
        End Sub

        ''' <summary>
        ''' Stores the given instances as they are, without copying. Only the default constructor
        ''' and Builder.Build call it.
        ''' </summary>
        Private Sub New(information As IceInformation, models As IceModelCollection, results As IceResultCollection)
            _information = information

            _models = models

            _results = results
        End Sub

#End Region

        ''' <summary>
        ''' Writes the same report number to the information record and to every model and result,
        ''' keeping the three parts consistent.
        ''' </summary>
        Public Sub ChangeReportNo(no As Integer)
            _information.ReportNo = no

            For Each model As IceModel In _models
                model.ReportNo = no
            Next

            For Each result As IceResult In _results
                result.ReportNo = no
            Next
        End Sub

        ''' <summary>
        ''' Passes the same quantity to both collections and leaves Information untouched.
        ''' </summary>
        Public Sub Trim(quantity As Integer)
            _models.Trim(quantity)

            _results.Trim(quantity)
        End Sub

#Region "ICloneable"

        Public Shadows Function Clone() As IceDataSet
            Return DirectCast(CloneableClone(), IceDataSet)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' Each part is cloned first, and the Builder assembles whatever those Clone calls
            ' return into the new set.
            Return _
                New Builder With {
                    .Information = Me._information.Clone,
                    .Models = Me._models.Clone,
                    .Results = Me._results.Clone}.Build()
        End Function

#End Region

#Region "IEquatable"

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is IceDataSet Then Return False
            Return Me.Equals(CType(obj, IceDataSet))
        End Function

        Public Overloads Function Equals(other As IceDataSet) As Boolean Implements IEquatable(Of IceDataSet).Equals
            If other Is Nothing Then Return False

            ' And evaluates all three comparisons. Two sets are equal only when their information,
            ' models and results each compare equal.
            Return _
                Me.Information.Equals(other.Information) And
                Me.Models.Equals(other.Models) And
                Me.Results.Equals(other.Results)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return _
                Me.Information.GetHashCode Xor
                Me.Models.GetHashCode Xor
                Me.Results.GetHashCode
        End Function

#End Region

#Region "Builder"
        ''' <summary>
        ''' A Friend-only helper whose Build hands its three properties to the private constructor
        ''' as they are. Any property left unset reaches the new set as Nothing.
        ''' </summary>
        Friend Class Builder

#Region "プロパティ"
            Public Property Information As IceInformation

            Public Property Models As IceModelCollection

            Public Property Results As IceResultCollection
#End Region

            Public Function Build() As IceDataSet
                Return _
                    New IceDataSet(Me._Information, Me._Models, Me._Results)
            End Function

        End Class
#End Region

    End Class

End Namespace
