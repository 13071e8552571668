' Holds one version record: number, name, backup file name, an update stamp kept as Long, a delete
' flag and a system type. Ordering uses No alone, while Equals, GetHashCode and the = and <>
' operators compare all six properties. The Object overloads and the operators route to the typed
' Equals.
Imports VALRIVIA.Framework.Collections

Namespace Table

    ''' <summary>
    ''' 版数テーブル（マルチ用）
    ''' </summary>
    Public Class Version
        Inherits AbstractRecord(Of Version)
        Implements IComparable, IComparable(Of Version), IEquatable(Of Version)

        ''' <summary>
        ''' 版数No
        ''' </summary>
        Public Property No As Integer
        ''' <summary>
        ''' 版数名
        ''' </summary>
        Public Property Name As String = String.Empty
        ''' <summary>
        ''' バックアップファイル名
        ''' </summary>
        ''' <remarks>バックアップされているDBファイル名</remarks>
        Public Property BackupFile As String = String.Empty
        ''' <summary>
        ''' 更新日付
        ''' </summary>
        Public Property Updated As Long
        ''' <summary>
        ''' 削除フラグ
        ''' </summary>
        Public Property DeleteFlag As Integer
        ''' <summary>
        ''' 機種タイプ
        ''' </summary>
        Public Property SystemType As Integer

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Nothing fails this test as well, so CompareTo(Nothing) throws ArgumentException.
            If TypeOf obj IsNot Version Then
                Throw New ArgumentException("obj")
            End If

            Return Me.CompareTo(DirectCast(obj, Version))
        End Function
        Public Function CompareTo(other As Version) As Integer Implements IComparable(Of Version).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If

            ' For example, No 2 against No 5 gives a negative result, and versions that share a No
            ' compare as 0 even if their names or flags differ.
            Return Me.No.CompareTo(other.No)
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        Public Overrides Function Equals(obj As Object) As Boolean
            If TypeOf obj IsNot Version Then
                Return False
            Else
                Return Me.Equals(DirectCast(obj, Version))
            End If
        End Function
        Public Overloads Function Equals(other As Version) As Boolean Implements IEquatable(Of Version).Equals
            If other Is Nothing Then
                Return False
            Else
                ' DeleteFlag and Updated take part, so the same version before and after being
                ' flagged or updated is not equal. Name and BackupFile are compared ordinally and
                ' need a value, which the String.Empty initializers supply.
                Return Me.No.Equals(other.No) And
                    Me.Name.Equals(other.Name) And
                    Me.BackupFile.Equals(other.BackupFile) And
                    Me.Updated.Equals(other.Updated) And
                    Me.DeleteFlag.Equals(other.DeleteFlag) And
                    Me.SystemType.Equals(other.SystemType)
            End If
        End Function
        ''' <summary>
        ''' ハッシュコード生成
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Function GetHashCode() As Integer
            ' XOR keeps equal versions at equal hashes. Updated is a Long, whose hash folds its
            ' upper and lower 32 bits together. Changing any property after the version is used as
            ' a hash key changes its hash.
            Return Me.No.GetHashCode Xor
                Me.Name.GetHashCode Xor
                Me.BackupFile.GetHashCode Xor
                Me.Updated.GetHashCode Xor
                Me.DeleteFlag.GetHashCode Xor
                Me.SystemType.GetHashCode
        End Function

        Public Shared Operator =(x As Version, y As Version) As Boolean
            ' Nothing equals only Nothing; otherwise the typed Equals decides, and it returns
            ' False for a Nothing y.
            If Object.ReferenceEquals(x, Nothing) Then
                Return Object.ReferenceEquals(y, Nothing)
            Else
                Return x.Equals(y)
            End If
        End Operator
        Public Shared Operator <>(x As Version, y As Version) As Boolean
            Return Not (x = y)
        End Operator

    End Class

End Namespace
