' Describes one series by name, number and section. Equality covers all three fields, while
' ordering uses the number and then the section. Clone builds a new instance from the three
' fields. ToString shows only the name, so two settings that differ in number or section display
' the same text.
Imports VALRIVIA.Framework.Collections
Namespace Entity
    Public Class SeriesSetting
        Implements ICloneable, IComparable(Of SeriesSetting), IEquatable(Of SeriesSetting)

#Region " CONSTRUCTORS "
        Public Sub New()

        End Sub
        Public Sub New(ByVal name As String, ByVal no As Integer)
            _Name = name
            _No = no
        End Sub
        Public Sub New(ByVal name As String, ByVal no As Integer, ByVal section As String)
            _Name = name
            _No = no
            _Section = section
        End Sub
#End Region

#Region " PUBLIC PROPERTIES "
        Public Property Name As String = String.Empty
        Public Property No As Integer = 0
        Public Property Section As String = String.Empty
#End Region

#Region " PUBLIC METHODS "
        Public Overloads Function Clone() As SeriesSetting
            Return IClone()
        End Function
        Private Function IClone() As Object Implements System.ICloneable.Clone
            Return New SeriesSetting(_Name, _No, _Section)
        End Function
        Public Overrides Function ToString() As String
            Return Name
        End Function
#End Region

#Region " IComparable "
        ''' <summary>
        ''' Name plays no part in the order: ("A", 1, "x") and ("B", 1, "x") compare as 0 even
        ''' though Equals says they differ. The section comparison is culture-aware and throws if
        ''' this instance's Section has been set to Nothing.
        ''' </summary>
        Public Overloads Function CompareTo(ByVal other As SeriesSetting) As Integer Implements IComparable(Of SeriesSetting).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            If Not No.Equals(other.No) Then
                Return No.CompareTo(other.No)
            Else
                Return Section.CompareTo(other.Section)
            End If
        End Function
#End Region

#Region " IEquatable "
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If Not TypeOf obj Is SeriesSetting Then
                Return False
            End If
            Return Me.Equals(DirectCast(obj, SeriesSetting))
        End Function
        ''' <summary>
        ''' And, unlike AndAlso, evaluates all three comparisons. Every field must match for True,
        ''' and a Nothing Name or Section on this instance throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal other As SeriesSetting) As Boolean Implements IEquatable(Of SeriesSetting).Equals
            If other Is Nothing Then
                Return False
            End If
            Dim a As Boolean = No.Equals(other.No)
            Dim b As Boolean = Name.Equals(other.Name)
            Dim c As Boolean = Section.Equals(other.Section)
            Return a And b And c
        End Function
        Public Overrides Function GetHashCode() As Integer
            ' Combines the same three fields that Equals compares, so equal settings always
            ' produce equal hash codes.
            Return No.GetHashCode Xor Name.GetHashCode Xor Section.GetHashCode
        End Function
        Public Shared Operator =(x As SeriesSetting, y As SeriesSetting) As Boolean
            ' ReferenceEquals is used because = here would call this operator again. Two Nothing
            ' operands are equal, and Nothing never equals an instance.
            If System.Object.ReferenceEquals(x, Nothing) Then Return System.Object.ReferenceEquals(y, Nothing)
            Return x.Equals(y)
        End Operator
        Public Shared Operator <>(x As SeriesSetting, y As SeriesSetting) As Boolean
            Return Not (x = y)
        End Operator
#End Region

    End Class
End Namespace
