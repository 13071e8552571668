' Holds one report record made of five integers: report number, system type, version number, and
' power and weight unit codes. Order comes from No alone, while equality and hashing cover all
' five fields. The Object overloads and the = and <> operators all defer to the typed Equals.
Imports VALRIVIA.Framework.Collections

Namespace Table

    ''' <summary>
    ''' 報告書テーブル（マルチ用）
    ''' </summary>
    Public Class Report
        Inherits AbstractRecord(Of Report)
        Implements IComparable, IComparable(Of Report), IEquatable(Of Report)

        ''' <summary>
        ''' 報告書№
        ''' </summary>
        Public Property No As Integer
        ''' <summary>
        ''' 機種タイプ
        ''' </summary>
        Public Property SystemType As Integer
        ''' <summary>
        ''' 版数No
        ''' </summary>
        Public Property VersionNo As Integer
        ''' <summary>
        ''' 動力単位
        ''' </summary>
        Public Property PowerUnit As Integer
        ''' <summary>
        ''' 重量単位
        ''' </summary>
        Public Property WeightUnit As Integer

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Nothing also fails this type test, so CompareTo(Nothing) throws ArgumentException.
            If TypeOf obj IsNot Report Then
                Throw New ArgumentException("obj")
            End If

            Return Me.CompareTo(DirectCast(obj, Report))
        End Function
        Public Function CompareTo(other As Report) As Integer Implements IComparable(Of Report).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If

            ' Reports with the same No compare as 0 even if their units or versions differ, so a
            ' sort keeps no defined order between them.
            Return Me.No.CompareTo(other.No)
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        Public Overrides Function Equals(obj As Object) As Boolean
            If TypeOf obj IsNot Report Then
                Return False
            Else
                Return Me.Equals(DirectCast(obj, Report))
            End If
        End Function
        Public Overloads Function Equals(other As Report) As Boolean Implements IEquatable(Of Report).Equals
            If other Is Nothing Then
                Return False
            Else
                ' All five integers must match, and And evaluates every comparison without
                ' short-circuiting.
                Return Me.No.Equals(other.No) And
                    Me.SystemType.Equals(other.SystemType) And
                    Me.VersionNo.Equals(other.VersionNo) And
                    Me.PowerUnit.Equals(other.PowerUnit) And
                    Me.WeightUnit.Equals(other.WeightUnit)
            End If
        End Function
        ''' <summary>
        ''' ハッシュコード生成
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Function GetHashCode() As Integer
            ' An Integer's GetHashCode is the value itself, so the hash is the XOR of the five
            ' numbers. For example, PowerUnit 1 and WeightUnit 1 cancel to 0, giving the same hash
            ' as both being 0.
            Return Me.No.GetHashCode Xor
                Me.SystemType.GetHashCode Xor
                Me.VersionNo.GetHashCode Xor
                Me.PowerUnit.GetHashCode Xor
                Me.WeightUnit.GetHashCode
        End Function

        Public Shared Operator =(x As Report, y As Report) As Boolean
            ' Nothing equals only Nothing; otherwise the typed Equals decides, and it returns
            ' False when y is Nothing.
            If Object.ReferenceEquals(x, Nothing) Then
                Return Object.ReferenceEquals(y, Nothing)
            Else
                Return x.Equals(y)
            End If
        End Operator
        Public Shared Operator <>(x As Report, y As Report) As Boolean
            Return Not (x = y)
        End Operator

    End Class

End Namespace
