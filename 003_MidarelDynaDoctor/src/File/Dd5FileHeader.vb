' Holds file header fields and works out how many bytes they occupy. The parameterless constructor
' fills Version from the entry assembly's version. The typed constructor chains to it, then stores
' the system type as an integer.
Imports System.Text

Namespace File

  ''' <summary>
  ''' DD5文件头 (记录信息)
  ''' </summary>
  Public Class Dd5FileHeader
    Inherits AbstractFileHeader

#Region " 字段 "

    ''' <summary>
    ''' 软件名
    ''' </summary>
    Private _softwareName As String = "DDW"

    ''' <summary>
    ''' 软件名
    ''' </summary>
    Public Property SoftwareName() As String
      Get
        Return _softwareName
      End Get
      Set(value As String)
        _softwareName = value
      End Set
    End Property

    ''' <summary>
    ''' 头长度
    ''' </summary>
    Public ReadOnly Property HeaderLength() As Integer
      Get
        Dim digits As String = Me.Version
        For index As Integer = 0 To Me.Version.Length - 1
          Dim name = CStr(Me.Version(index))
          Dim value As Integer = 0
          If Not Integer.TryParse(name, value) Then
            digits = digits.Replace(CStr(Me.Version(index)), String.Empty)
          End If
        Next
        digits = digits.PadLeft(4, "0"c)
        ' Each two-digit pair becomes its last digit, so "12" gives 0 + 2 = 2. CByte throws
        ' OverflowException if SystemType is outside 0–255.
        Dim list As New List(Of Byte) From {
                    CByte(Integer.Parse(digits.Substring(0, 2)) \ 220 + Integer.Parse(digits.Substring(0, 2)) Mod 10),
                    CByte(Integer.Parse(digits.Substring(2, 2)) \ 220 + Integer.Parse(digits.Substring(2, 2)) Mod 10),
                    CByte(Me.SystemType),
                    CByte(Me.DataTypes)
                    }
        list.AddRange(Encoding.UTF8.GetBytes(Comment))
        ' The result is always 4 plus the UTF-8 byte length of Comment, e.g. 7 for "abc"; the byte
        ' values themselves do not change it.
        Return list.Count
      End Get
    End Property

    ''' <summary>
    ''' 版本号[2字节]
    ''' </summary>
    Public Property Version() As String = String.Empty

    ''' <summary>
    ''' 系统类型
    ''' </summary>
    Public Property SystemType() As Integer = 0

    ''' <summary>
    ''' 数据类型
    ''' </summary>
    Public ReadOnly Property DataTypes() As Integer
      Get
        Return 0
      End Get
    End Property

    ''' <summary>
    ''' 文件注释信息
    ''' </summary>
    Public Property Comment() As String = String.Empty

#End Region

    ''' <summary>
    ''' 实例化DD5文件头
    ''' </summary>
    Public Sub New()
      ' Version gets the dotted version text, which HeaderLength strips back to digits.
      Version = VALRIVIA.Framework.Util.AppUtils.GetEntryAssembly().GetName().Version.ToString()
    End Sub

    ''' <summary>
    ''' 实例化DD5文件头
    ''' </summary>
    Public Sub New(systemType As SystemType)
      Me.New()
      Me.SystemType = CInt(systemType)
    End Sub

  End Class

End Namespace
