Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 記録ファイルに付随するプロジェクト情報（.cfg ファイル）を表します。
    ''' </summary>
    Public Class ProjectEntity

        ''' <summary>
        ''' Both collections live as long as the project and are never replaced, so the properties
        ''' always return the same objects.
        ''' </summary>
        Private ReadOnly _systemUnitCollection As New SystemUnitCollection
        Private ReadOnly _markCollection As New MarkCollection

        Public Sub New()
            ' Version starts empty; SystemType starts at 0, which is SystemType.None.
            Me.Version = String.Empty
        End Sub

        Public Property Version As String
        Public Property SystemType As SystemType

        ''' <summary>
        ''' Each unit entry is written as a SystemUnitEntity element.
        ''' </summary>
        <XmlArrayItem(GetType(SystemUnitEntity))>
        Public ReadOnly Property SystemUnitCollection As SystemUnitCollection
            Get
                Return _systemUnitCollection
            End Get
        End Property

        <XmlArrayItem(GetType(MarkEntity))>
        Public ReadOnly Property MarkCollection As MarkCollection
            Get
                Return _markCollection
            End Get
        End Property
    End Class
End Namespace
