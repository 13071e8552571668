Imports VALRIVIA.Framework

Namespace Entity

  ''' <summary> テキスト:Typeの値によってテキストを切り替える </summary>
  Public Class CalculateFormulaTextEntity
    Inherits AbstractEntity
    Implements IComparable
    Implements IComparable(Of CalculateFormulaTextEntity)
    Implements IEquatable(Of CalculateFormulaTextEntity)

    ''' <summary>
    ''' Ordering looks at Type only, but equality also compares Text, so CompareTo can return 0 for
    ''' entities that are not Equal.
    ''' </summary>
    Private _Type As CalculateFormulaTextType
    Private _Text As String

#Region "プロパティー"

    ''' <summary> Type </summary>
    <Xml.Serialization.XmlAttribute()>
    Public Property Type() As CalculateFormulaTextType
      Get
        Return _Type
      End Get
      Set(ByVal value As CalculateFormulaTextType)
        _Type = value
      End Set
    End Property

    ''' <summary> Type=0の時、表示するテキスト </summary>
    Public Property Text() As String
      Get
        Return _Text
      End Get
      Set(ByVal value As String)
        _Text = value
      End Set
    End Property

#End Region

#Region "IComparable"

    ''' <summary>
    ''' 大小比較
    ''' </summary>
    ''' <param name="obj">比較オブジェクト</param>
    ''' <returns></returns>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo

      ' TypeOf is False for Nothing, so passing Nothing here raises ArgumentException rather than
      ' ArgumentNullException.
      If Not (TypeOf obj Is CalculateFormulaTextEntity) Then
        Throw New ArgumentException("obj")
      End If

      Return CompareTo(DirectCast(obj, CalculateFormulaTextEntity))

    End Function

    ''' <summary>
    ''' 大小比較
    ''' </summary>
    ''' <param name="other">比較オブジェクト</param>
    ''' <returns></returns>
    Public Function CompareTo(ByVal other As CalculateFormulaTextEntity) As Integer Implements IComparable(Of CalculateFormulaTextEntity).CompareTo

      If other Is Nothing Then
        Throw New ArgumentNullException("other")
      End If

      '型で比較
      Return Me.Type.CompareTo(other.Type)

    End Function

#End Region

#Region "IEquatable"

    '''<remarks>OverridesはVB.NETのキーワード。C#の場合、不要</remarks>
    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean

      If Not TypeOf obj Is CalculateFormulaTextEntity Then
        Return False
      End If

      Return Equals(DirectCast(obj, CalculateFormulaTextEntity))

    End Function

    ''' <summary>
    ''' 等価比較
    ''' </summary>
    ''' <param name="other">比較オブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Overloads Function Equals(ByVal other As CalculateFormulaTextEntity) As Boolean Implements IEquatable(Of CalculateFormulaTextEntity).Equals

      If other Is Nothing Then
        Return False
      End If

      ' AndAlso skips Text when the Types differ, and String.Equals accepts Nothing for Text.
      Return (Me.Type.Equals(other.Type) _
              AndAlso String.Equals(Me.Text, other.Text))

    End Function

    ''' <summary>ハッシュ値の取得</summary>
    Public Overrides Function GetHashCode() As Integer
      ' The hash uses the same two fields as Equals, so equal entities hash alike. Text must be
      ' set here, though Equals accepts Nothing for it.
      Return (Type.GetHashCode Xor Text.GetHashCode)
    End Function

    ''' <summary>
    ''' 「omparable(Of T)」イコール
    ''' </summary>
    ''' <param name="x">比較オブジェクト</param>
    ''' <param name="y">比較オブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Shared Operator =(ByVal x As CalculateFormulaTextEntity, ByVal y As CalculateFormulaTextEntity) As Boolean

      ' Two Nothing values compare equal. Nothing against an instance is False.
      If ReferenceEquals(x, Nothing) Then
        Return ReferenceEquals(y, Nothing)
      End If

      Return x.Equals(y)

    End Operator

    ''' <summary>
    ''' 「omparable(Of T)」ノットイコール
    ''' </summary>
    ''' <param name="x">比較オブジェクト</param>
    ''' <param name="y">比較オブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Shared Operator <>(ByVal x As CalculateFormulaTextEntity, ByVal y As CalculateFormulaTextEntity) As Boolean

      Return Not (x = y)

    End Operator

#End Region

  End Class

End Namespace
