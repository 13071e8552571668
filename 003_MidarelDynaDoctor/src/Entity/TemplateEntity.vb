' Describes one output template: its file name, extension and charset, the marks used for line
' comments, quoting and separating values, and a list of FormatEntity items. The class is shaped
' for XmlSerializer. The parameterless constructor sets every string, and deserialization fills
' the read-only Items list in place. Encoding comes from Charset and is not serialized.
Imports System.Xml.Serialization

Namespace Entity
    Public Class TemplateEntity
        ''' <summary>
        ''' Created once with the instance and never replaced, so Items always returns this same
        ''' collection.
        ''' </summary>
        Private _items As FormatCollection = New FormatCollection

        Private _Charset As String
        Public Property Charset() As String
            Get
                Return _Charset
            End Get
            Set(ByVal value As String)
                _Charset = value
            End Set
        End Property

        Private _FileName As String
        Public Property FileName() As String
            Get
                Return _FileName
            End Get
            Set(ByVal value As String)
                _FileName = value
            End Set
        End Property

        ''' <summary>
        ''' Looks up Charset by name on every read, so utf-8 gives the UTF-8 encoding. An unknown
        ''' name makes GetEncoding throw ArgumentException.
        ''' </summary>
        <XmlIgnore()> _
        Public ReadOnly Property Encoding() As System.Text.Encoding
            Get
                Return System.Text.Encoding.GetEncoding(Me.Charset)
            End Get
        End Property

        Private _Extension As String
        Public Property Extension() As String
            Get
                Return _Extension
            End Get
            Set(ByVal value As String)
                _Extension = value
            End Set
        End Property

        Private _LineComment As String
        Public Property LineComment() As String
            Get
                Return _LineComment
            End Get
            Set(ByVal value As String)
                _LineComment = value
            End Set
        End Property

        Private _QuatationMark As String
        Public Property QuatationMark() As String
            Get
                Return _QuatationMark
            End Get
            Set(ByVal value As String)
                _QuatationMark = value
            End Set
        End Property

        Private _Separator As String
        Public Property Separator() As String
            Get
                Return _Separator
            End Get
            Set(ByVal value As String)
                _Separator = value
            End Set
        End Property

        Private _SourceType As String
        Public Property SourceType() As String
            Get
                Return _SourceType
            End Get
            Set(ByVal value As String)
                _SourceType = value
            End Set
        End Property

        <XmlArrayItem(GetType(FormatEntity))> _
        Public ReadOnly Property Items() As FormatCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' No string property starts as Nothing. Charset defaults to utf-8 so that Encoding
        ''' resolves, and the rest start as empty strings. Values read from XML replace these
        ''' afterwards.
        ''' </summary>
        Public Sub New()
            Me.Charset = "utf-8"
            Me.FileName = String.Empty
            Me.Extension = String.Empty
            Me.LineComment = String.Empty
            Me.QuatationMark = String.Empty
            Me.Separator = String.Empty
            Me.SourceType = String.Empty
        End Sub

    End Class
End Namespace
