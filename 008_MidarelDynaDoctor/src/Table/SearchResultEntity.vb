' Defines an immutable search result row: eleven values fixed by the constructor and exposed
' through read-only properties. The nested Builder gathers the same values through settable
' properties and passes them to the constructor by position, so its argument order must match the
' parameter order. Ordering uses only No, while equality and hashing use all eleven values. The =
' and <> operators route through the typed Equals.
Namespace Table

    Public Class SearchResultEntity : Inherits VALRIVIA.Framework.AbstractEntity : Implements IComparable, IComparable(Of SearchResultEntity), IEquatable(Of SearchResultEntity)

#Region "Builder"
        ''' <summary>
        ''' A mutable counterpart that gathers values before an entity is created. Build copies the
        ''' current values into a new entity, so later edits to the Builder do not change entities
        ''' it has already built.
        ''' </summary>
        Public Class Builder : Inherits VALRIVIA.Framework.AbstractEntity

#Region "プロパティ"
            Public Property No As Integer

            Public Property Type As Integer

            Public Property System As String

            Public Property Project As String

            Public Property Customer As String

            Public Property TestStartDate As Date

            Public Property TestFinalDate As Date

            Public Property FilePath As String

            Public Property VersionNo As Integer

            Public Property OutdoorQuantity As Integer

            Public Property IndoorQuantity As Integer

#End Region


            Public Function Build() As SearchResultEntity
                ' Reads the auto-property backing fields directly, in constructor order. System,
                ' Project and Customer are all strings, so swapping two of them would still
                ' compile but store the values in the wrong places. String properties left unset
                ' arrive as Nothing.
                Return _
                    New SearchResultEntity(
                        Me._No, Me._Type, Me._System, Me._Project, Me._Customer, Me._TestStartDate, Me._TestFinalDate,
                        Me._FilePath, Me._VersionNo, Me._OutdoorQuantity, Me._IndoorQuantity)
            End Function

        End Class
#End Region

        ''' <summary>
        ''' These fields are assigned only in the constructor and never reassigned, which keeps the
        ''' entity read-only after creation.
        ''' </summary>
        Private _no As Integer

        Private _type As Integer

        Private _system As String

        Private _project As String

        Private _customer As String

        Private _testStartDate As Date

        Private _testFinalDate As Date

        Private _filePath As String

        Private _versionNo As Integer

        Private _outdoorQuantity As Integer

        Private _indoorQuantity As Integer


#Region "プロパティ"

        Public ReadOnly Property No As Integer
            Get
                Return _no
            End Get
        End Property

        Public ReadOnly Property Type As Integer
            Get
                Return _type
            End Get
        End Property

        Public ReadOnly Property System As String
            Get
                Return _system
            End Get
        End Property

        Public ReadOnly Property Project As String
            Get
                Return _project
            End Get
        End Property

        Public ReadOnly Property Customer As String
            Get
                Return _customer
            End Get
        End Property

        Public ReadOnly Property TestStartDate As Date
            Get
                Return _testStartDate
            End Get
        End Property

        Public ReadOnly Property TestFinalDate As Date
            Get
                Return _testFinalDate
            End Get
        End Property

        Public ReadOnly Property FilePath As String
            Get
                Return _filePath
            End Get
        End Property

        Public ReadOnly Property VersionNo As Integer
            Get
                Return _versionNo
            End Get
        End Property

        Public ReadOnly Property OutdoorQuantity As Integer
            Get
                Return _outdoorQuantity
            End Get
        End Property

        Public ReadOnly Property IndoorQuantity As Integer
            Get
                Return _indoorQuantity
            End Get
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' outdoorCount and indoorCount are stored as OutdoorQuantity and IndoorQuantity. Every
        ''' argument is stored as given, with no range or Nothing checks.
        ''' </summary>
        Public Sub New(
            no As Integer, type As Integer, system As String, project As String, customer As String,
            testStartDate As Date, testFinalDate As Date, filePath As String, versionNo As Integer,
            outdoorCount As Integer, indoorCount As Integer)

            _no = no
            _type = type

            _system = system
            _project = project
            _customer = customer

            _testStartDate = testStartDate

            _testFinalDate = testFinalDate

            _filePath = filePath
            _versionNo = versionNo

            _outdoorQuantity = outdoorCount
            _indoorQuantity = indoorCount

        End Sub

#End Region

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' A Nothing argument fails the TypeOf test and raises ArgumentException.
            If Not TypeOf obj Is SearchResultEntity Then Throw New ArgumentException("obj")

            Return Me.CompareTo(CType(obj, SearchResultEntity))
        End Function

        Public Function CompareTo(other As SearchResultEntity) As Integer Implements IComparable(Of SearchResultEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")

            ' Only No decides order. Two results with the same No compare as 0 even when every
            ' other value differs, while Equals reports them unequal.
            Return Me.No.CompareTo(other.No)
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is SearchResultEntity Then Return False
            Return Me.Equals(CType(obj, SearchResultEntity))
        End Function

        Public Overloads Function Equals(other As SearchResultEntity) As Boolean Implements IEquatable(Of SearchResultEntity).Equals
            If other Is Nothing Then Return False

            ' Calls Equals on each string property directly, so System, Project, Customer and
            ' FilePath must be non-Nothing. An entity built from a Builder whose strings were
            ' never set cannot be compared this way. Dates must match exactly, time of day
            ' included.
            Return _
                Me.No.Equals(other.No) And
                Me.Type.Equals(other.Type) And
                Me.System.Equals(other.System) And
                Me.Project.Equals(other.Project) And
                Me.Customer.Equals(other.Customer) And
                Me.TestStartDate.Equals(other.TestStartDate) And
                Me.TestFinalDate.Equals(other.TestFinalDate) And
                Me.FilePath.Equals(other.FilePath) And
                Me.VersionNo.Equals(other.VersionNo) And
                Me.OutdoorQuantity.Equals(other.OutdoorQuantity) And
                Me.IndoorQuantity.Equals(other.IndoorQuantity)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Int32.GetHashCode returns the value itself, so identical integers cancel:
            ' OutdoorQuantity 3 and IndoorQuantity 3 give 3 Xor 3 = 0 together, the same
            ' contribution as 0 and 0.
            Return _
                Me.No.GetHashCode Xor
                Me.Type.GetHashCode Xor
                Me.System.GetHashCode Xor
                Me.Project.GetHashCode Xor
                Me.Customer.GetHashCode Xor
                Me.TestStartDate.GetHashCode Xor
                Me.TestFinalDate.GetHashCode Xor
                Me.FilePath.GetHashCode Xor
                Me.VersionNo.GetHashCode Xor
                Me.OutdoorQuantity.GetHashCode Xor
                Me.IndoorQuantity.GetHashCode
        End Function

        Public Shared Operator =(x As SearchResultEntity, y As SearchResultEntity) As Boolean
            ' Nothing equals only Nothing. Otherwise the typed Equals decides, and it returns
            ' False for a Nothing right operand.
            If x Is Nothing Then Return y Is Nothing

            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(x As SearchResultEntity, y As SearchResultEntity) As Boolean
            Return Not x = y
        End Operator

    End Class

End Namespace
