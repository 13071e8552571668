' Defines a mutable client record: an integer ID plus ten text fields for company, section,
' contact, phone, fax and address. Ordering uses ID alone, while equality and hashing use all
' eleven fields, so two records can sort as tied yet compare unequal. The = and <> operators route
' through the typed Equals.
Namespace Table

    Public Class Client : Inherits AbstractRecord(Of Client) : Implements IComparable, IComparable(Of Client), IEquatable(Of Client)

#Region "プロパティ"

        Public Property ID As Integer

        Public Property Company As String

        Public Property Section As String

        Public Property ContactName As String

        Public Property MailAddress As String

        Public Property TelephoneNo As String

        Public Property FacsimileNo As String

        Public Property PostCode As String

        Public Property Address1 As String

        Public Property Address2 As String

        Public Property Address3 As String

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' Every string starts empty because Equals and GetHashCode call instance methods on each
        ''' field directly. Any string set to Nothing afterwards makes them throw
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            ID = 0
            Company = String.Empty
            Section = String.Empty
            ContactName = String.Empty
            MailAddress = String.Empty
            TelephoneNo = String.Empty
            FacsimileNo = String.Empty
            PostCode = String.Empty
            Address1 = String.Empty
            Address2 = String.Empty
            Address3 = String.Empty
        End Sub

#End Region

#Region "IComparable"

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' TypeOf Nothing Is Client is False, so a Nothing argument raises ArgumentException
            ' here, not the ArgumentNullException of the typed overload.
            If Not TypeOf obj Is Client Then Throw New ArgumentException("obj")

            Return Me.CompareTo(CType(obj, Client))
        End Function

        Public Function CompareTo(other As Client) As Integer Implements IComparable(Of Client).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")

            ' ID 3 against ID 7 gives a negative value, so 3 sorts first; no other field breaks
            ' ties.
            Return Me.ID.CompareTo(other.ID)
        End Function

#End Region

#Region "IEquatable"

        Public Overrides Function Equals(obj As Object) As Boolean
            If Not TypeOf obj Is Client Then Return False
            Return Me.Equals(CType(obj, Client))
        End Function

        Public Overloads Function Equals(other As Client) As Boolean Implements IEquatable(Of Client).Equals
            If other Is Nothing Then Return False

            ' String.Equals is ordinal and case-sensitive, so "abc" and "ABC" differ. And
            ' evaluates every comparison even after one has failed.
            Return _
                Me.ID.Equals(other.ID) And
                Me.Company.Equals(other.Company) And
                Me.Section.Equals(other.Section) And
                Me.ContactName.Equals(other.ContactName) And
                Me.MailAddress.Equals(other.MailAddress) And
                Me.TelephoneNo.Equals(other.TelephoneNo) And
                Me.FacsimileNo.Equals(other.FacsimileNo) And
                Me.PostCode.Equals(other.PostCode) And
                Me.Address1.Equals(other.Address1) And
                Me.Address2.Equals(other.Address2) And
                Me.Address3.Equals(other.Address3)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' XOR keeps equal records hashing alike, but identical values cancel: if Address2 and
            ' Address3 hold the same text, their hashes drop out of the result.
            Return _
                Me.ID.GetHashCode Xor
                Me.Company.GetHashCode Xor
                Me.Section.GetHashCode Xor
                Me.ContactName.GetHashCode Xor
                Me.MailAddress.GetHashCode Xor
                Me.TelephoneNo.GetHashCode Xor
                Me.FacsimileNo.GetHashCode Xor
                Me.PostCode.GetHashCode Xor
                Me.Address1.GetHashCode Xor
                Me.Address2.GetHashCode Xor
                Me.Address3.GetHashCode
        End Function

        Public Shared Operator =(x As Client, y As Client) As Boolean
            ' A Nothing left operand equals only Nothing. A Nothing right operand reaches Equals,
            ' which returns False.
            If x Is Nothing Then Return y Is Nothing

            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(x As Client, y As Client) As Boolean
            Return Not x = y
        End Operator

#End Region

    End Class

End Namespace
