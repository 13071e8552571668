Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 保存したファイルの履歴一件を表します。並び順はファイルパスのみで決まります。
    ''' </summary>
    Public Class HistoryEntity
        Implements ICloneable
        Implements IComparable
        Implements IComparable(Of HistoryEntity)

        Public Sub New()
            ' FilePath starts empty, so FileName and CompareTo work on a new entry; the dates keep
            ' DateTime's default until set.
            Me.FilePath = String.Empty
        End Sub

        Public Property FilePath As String
        Public Property SystemType As SystemType
        Public Property Created As DateTime
        Public Property Updated As DateTime

        ''' <summary>パスを除いたファイル名</summary>
        <XmlIgnore()>
        Public ReadOnly Property FileName As String
            Get
                ' "C:\Data\a.xml" gives "a.xml" and an empty path gives an empty name; XmlIgnore
                ' keeps this derived value out of the file.
                Return IO.Path.GetFileName(Me.FilePath)
            End Get
        End Property

        Public Function Clone() As HistoryEntity
            Return DirectCast(Me.CloneableClone, HistoryEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' The members are a string, an enum and two DateTime values, so a flat copy shares
            ' nothing that can change.
            Return Me.MemberwiseClone()
        End Function

        Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Any other type makes DirectCast throw InvalidCastException; Nothing ends in
            ' ArgumentNullException in the typed overload.
            Return Me.CompareTo(DirectCast(obj, HistoryEntity))
        End Function

        ''' <summary>
        ''' Paths compare without regard to case, as Windows file names do.
        ''' </summary>
        Public Overloads Function CompareTo(other As HistoryEntity) As Integer Implements IComparable(Of HistoryEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            ' "C:\Data\A.xml" and "c:\data\a.xml" compare as 0, so entries that differ only in
            ' case sort as equal.
            Return String.Compare(Me.FilePath, other.FilePath, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class
End Namespace
