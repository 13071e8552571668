' Describes refrigerant specifications. Each SpecEntity holds one or more model names joined by a
' separator, a refrigerant amount, its unit and an optional coefficient. SpecCollection holds
' these specs, can pick out the ones in a given unit, and compares as equal to another collection
' holding equal specs. Specs sort by refrigerant amount alone, while equality and hashing use
' models, separator, amount and unit. The collection hash is an XOR of spec hashes, so it does not
' depend on order.
Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Collections
Imports System.Xml.Serialization
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils

Namespace Entity

    Public Class SpecCollection
        Inherits GenericCollection(Of SpecEntity)
        Implements IEquatable(Of SpecCollection)

        ''' <summary>
        ''' Returns a new collection holding the same SpecEntity instances whose unit matches, kept
        ''' in their original order. The result is empty when none match, and Me is not changed.
        ''' </summary>
        Public Function GetCollectionOfRefrigerantUnit(refrigerantUnit As GravityUnits) As SpecCollection
            Dim res As New SpecCollection()

            For Each spec As SpecEntity In Me
                If spec.RefrigerantUnit = refrigerantUnit Then
                    res.Add(spec)
                End If
            Next

            Return res
        End Function

#Region "IEquatable Support"

        ''' <summary>
        ''' Anything that is not a SpecCollection, including Nothing, is unequal.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            If TypeOf obj Is SpecCollection Then
                Return Equals(TryCast(obj, SpecCollection))
            End If
            Return False
        End Function


        Public Overloads Function Equals(other As SpecCollection) As Boolean Implements IEquatable(Of SpecCollection).Equals
            If other Is Nothing Then Return False
            ' Equality matches each spec with an equal one in the other collection, so element order does not matter.
            Return Me.HasSameItems(other)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' XOR makes the result independent of order: hashes 5 and 3 give 6 either way. Two
            ' equal specs cancel each other out, and an empty collection gives 0.
            Dim res As Integer = 0
            For Each spec As SpecEntity In Me
                res = res Xor spec.GetHashCode()
            Next
            Return res
        End Function

#End Region

    End Class

    Public Class SpecEntity
        Inherits AbstractEntity
        Implements IComparable, IComparable(Of SpecEntity), IEquatable(Of SpecEntity)

        ''' <summary>
        ''' Created with the entity and never replaced, so callers change the models through this
        ''' same list.
        ''' </summary>
        Private _models As New List(Of String)
        <XmlArrayItem("Model", GetType(String))>
        Public ReadOnly Property Models As List(Of String)
            Get
                Return _models
            End Get
        End Property

        ''' <summary>连接多个模组名称时的连接符,如 “+” </summary>
        Public Property Separator As String
        ''' <summary>联接后的连接名称, 如“38AC040+40RL040”</summary>
        Public ReadOnly Property JoinName As String
            Get
                ' A Nothing separator joins with nothing in between, so {"A","B"} gives "AB"; an
                ' empty list gives an empty string.
                Return String.Join(Me.Separator, Me.Models.ToArray())
            End Get
        End Property

        ''' <summary>制冷剂容量, 如 21</summary>
        Public Property Refrigerant As Double
        Public Property RefrigerantUnit As GravityUnits
        ''' <summary>制冷剂容量系数</summary>
        Public Property Coefficient As Double?

        Public ReadOnly Property CoefficientText As String
            Get
                ' With no coefficient the result is empty; otherwise it shows one or two decimals,
                ' so 1.5 gives "1.5", 2 gives "2.0" and 1.234 gives "1.23".
                If Not Coefficient.HasValue Then Return String.Empty
                Return Coefficient.Value.ToString("0.0#")
            End Get
        End Property

#Region "IComparable Support"
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Nothing fails the TypeOf test, so it raises ArgumentException rather than
            ' ArgumentNullException.
            If TypeOf obj Is SpecEntity Then
                Return CompareTo(TryCast(obj, SpecEntity))
            Else
                Throw New ArgumentException("obj")
            End If
        End Function


        Public Function CompareTo(ByVal other As SpecEntity) As Integer Implements IComparable(Of SpecEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")

            ' Only the amount counts, so 21 in one unit and 21 in another compare as 0 even though
            ' they are not Equal.
            Return Me.Refrigerant.CompareTo(other.Refrigerant)
        End Function

#End Region

#Region "IEquatable Support"

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If TypeOf obj Is SpecEntity Then
                Return Equals(TryCast(obj, SpecEntity))
            End If
            Return False
        End Function

        ''' <summary><see cref="http://msdn.microsoft.com/en-us/library/fk311d50(VS.80).aspx">MSDN: Implementing the Equals Method</see></summary>
        Public Overloads Function Equals(ByVal other As SpecEntity) As Boolean Implements IEquatable(Of SpecEntity).Equals
            If other Is Nothing Then Return False
            ' Models match when both lists hold the same names in the same order. Separator may be
            ' Nothing. Coefficient takes no part in equality.
            Return Me.Models.SequenceEqual(other.Models) And String.Equals(Me.Separator, other.Separator) And _
                Me.Refrigerant.Equals(other.Refrigerant) And Me.RefrigerantUnit.Equals(other.RefrigerantUnit)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Uses the same members as Equals, Models by their names, so equal specs hash
            ' alike.
            Return GetModelsHashCode() Xor If(Me.Separator Is Nothing, 0, Me.Separator.GetHashCode()) Xor _
                Me.Refrigerant.GetHashCode() Xor Me.RefrigerantUnit.GetHashCode()
        End Function

        ''' <summary>
        ''' Model order is ignored here, so reordered lists hash alike even though they are not
        ''' Equal. Nothing entries add 0, and an empty list gives 0.
        ''' </summary>
        Private Function GetModelsHashCode() As Integer
            Dim res As Integer = 0
            For Each model As String In Me.Models
                res = res Xor If(model Is Nothing, 0, model.GetHashCode())
            Next
            Return res
        End Function

        ''' <summary>==操作符</summary>
        Public Shared Operator =(ByVal x As SpecEntity, ByVal y As SpecEntity) As Boolean
            ' Nothing equals only Nothing; a non-Nothing left side uses Equals, which returns
            ' False for a Nothing right side.
            If ReferenceEquals(x, Nothing) Then
                Return ReferenceEquals(y, Nothing)
            Else
                Return x.Equals(y)
            End If
        End Operator

        '''<summary>!=操作符</summary>
        Public Shared Operator <>(ByVal x As SpecEntity, ByVal y As SpecEntity) As Boolean
            ' Defined through =, so both operators agree, including on Nothing.
            Return Not x = y
        End Operator
#End Region
    End Class
End Namespace
