' Holds one tester contact record: a numeric ID plus company, section, contact person, mail,
' telephone, fax, postcode and three address lines, all strings that start as String.Empty.
' Ordering uses ID alone, whereas Equals, GetHashCode and the = and <> operators compare all
' eleven properties. The Object overloads and the operators route to the typed Equals, so that
' method alone defines equality.
Imports VALRIVIA.Framework.Collections

Namespace Table

    ''' <summary>
    ''' 試運転テーブル
    ''' </summary>
    Public Class Tester
        Inherits AbstractRecord(Of Tester)
        Implements IComparable, IComparable(Of Tester), IEquatable(Of Tester)

        ''' <summary>
        ''' No
        ''' </summary>
        Public Property ID As Integer
        ''' <summary>
        ''' 会社
        ''' </summary>
        Public Property Company As String = String.Empty
        ''' <summary>
        ''' 部署
        ''' </summary>
        Public Property Section As String = String.Empty
        ''' <summary>
        ''' 担当者
        ''' </summary>
        Public Property ContactName As String = String.Empty
        ''' <summary>
        ''' メールアドレス
        ''' </summary>
        Public Property MailAddress As String = String.Empty
        ''' <summary>
        ''' 電話番号
        ''' </summary>
        Public Property TelephoneNo As String = String.Empty
        ''' <summary>
        ''' ファックス番号
        ''' </summary>
        Public Property FacsimileNo As String = String.Empty
        ''' <summary>
        ''' 郵便番号
        ''' </summary>
        Public Property PostCode As String = String.Empty
        ''' <summary>
        ''' 住所1
        ''' </summary>
        Public Property Address1 As String = String.Empty
        ''' <summary>
        ''' 住所2
        ''' </summary>
        Public Property Address2 As String = String.Empty
        ''' <summary>
        ''' 住所3
        ''' </summary>
        Public Property Address3 As String = String.Empty

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Nothing fails the TypeOf test too, so it raises ArgumentException here.
            If TypeOf obj IsNot Tester Then
                Throw New ArgumentException("obj")
            End If

            Return Me.CompareTo(DirectCast(obj, Tester))
        End Function
        Public Function CompareTo(other As Tester) As Integer Implements IComparable(Of Tester).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If

            ' Two testers with equal IDs compare as 0 even when their contact details differ, so
            ' CompareTo returning 0 does not mean Equals is True.
            Return Me.ID.CompareTo(other.ID)
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        Public Overrides Function Equals(obj As Object) As Boolean
            ' Returns False for Nothing and other types instead of throwing, unlike CompareTo.
            If TypeOf obj IsNot Tester Then
                Return False
            Else
                Return Me.Equals(DirectCast(obj, Tester))
            End If
        End Function
        Public Overloads Function Equals(other As Tester) As Boolean Implements IEquatable(Of Tester).Equals
            If other Is Nothing Then
                Return False
            Else
                ' The string comparisons are ordinal and case-sensitive, so "A" against "a" in any
                ' field makes two testers unequal. These calls need each string property to hold a
                ' value, which the String.Empty initializers supply.
                Return Me.ID.Equals(other.ID) And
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
            End If
        End Function
        ''' <summary>
        ''' ハッシュコード生成
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Function GetHashCode() As Integer
            ' XOR over the same eleven fields keeps equal testers at equal hashes. Identical
            ' strings in two fields cancel, so Address2 and Address3 both "x" contribute nothing.
            ' All properties are settable, so a tester changed after being used as a set member or
            ' dictionary key gets a new hash.
            Return Me.ID.GetHashCode Xor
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

        Public Shared Operator =(x As Tester, y As Tester) As Boolean
            ' Nothing equals only Nothing; a non-Nothing left operand defers to Equals, which
            ' gives False for a Nothing right operand.
            If Object.ReferenceEquals(x, Nothing) Then
                Return Object.ReferenceEquals(y, Nothing)
            Else
                Return x.Equals(y)
            End If
        End Operator
        Public Shared Operator <>(x As Tester, y As Tester) As Boolean
            Return Not (x = y)
        End Operator

    End Class

End Namespace
