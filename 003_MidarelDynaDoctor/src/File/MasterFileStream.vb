Imports Midarel.DynaDoctor.File
Imports Midarel.DynaDoctor.Entity
Imports System.Collections.Generic

Namespace File

    ''' <summary>
    ''' テーブルデータファイルを操作します。
    ''' </summary>
    Public MustInherit Class MasterFileStream : Inherits AbstractFileStream

        ''' <summary>
        ''' Subclasses supply the per-row Write and the Read for table data; the list Write below
        ''' builds on the per-row one.
        ''' </summary>
        Public Property CompliantFileType As FileType

        ''' <summary>
        ''' テキストの読み書きに使う文字コード
        ''' </summary>
        Public Property Encoding As System.Text.Encoding = System.Text.Encoding.Default

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <remarks></remarks>
        Public Sub New(path As String)
            ' Every path overload fills in defaults and chains to the six-argument constructor,
            ' which alone calls the base. The defaults are an existing file, read-only access,
            ' shared reading, an 8-byte buffer and no options, the same as those used by
            ' FileStreamFactory.
            Me.New(path, System.IO.FileMode.Open, System.IO.FileAccess.Read,
                   System.IO.FileShare.Read, 8, System.IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode)
            Me.New(path, mode, System.IO.FileAccess.Read,
                   System.IO.FileShare.Read, 8, System.IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <param name="access">アクセス</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode,
                       access As System.IO.FileAccess)
            Me.New(path, mode, access, System.IO.FileShare.Read, 8, System.IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <param name="access">アクセス</param>
        ''' <param name="share">共有</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode,
                       access As System.IO.FileAccess,
                       share As System.IO.FileShare)
            Me.New(path, mode, access, share, 8, System.IO.FileOptions.None)
        End Sub


        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <param name="access">アクセス</param>
        ''' <param name="share">共有</param>
        ''' <param name="bufferSize">バッファサイズ</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode,
                       access As System.IO.FileAccess,
                       share As System.IO.FileShare,
                       bufferSize As Integer)
            Me.New(path, mode, access, share, bufferSize, System.IO.FileOptions.None)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="path">パス</param>
        ''' <param name="mode">モード</param>
        ''' <param name="access">アクセス</param>
        ''' <param name="share">共有</param>
        ''' <param name="bufferSize">バッファサイズ</param>
        ''' <param name="options">オプション</param>
        ''' <remarks></remarks>
        Public Sub New(path As String, mode As System.IO.FileMode,
                       access As System.IO.FileAccess, share As System.IO.FileShare,
                       bufferSize As Integer, options As System.IO.FileOptions)
            MyBase.New(path, mode, access, share, bufferSize, options)
        End Sub

        ''' <summary>
        ''' インスタンスを初期化します。
        ''' </summary>
        ''' <param name="stream"></param>
        ''' <remarks></remarks>
        Public Sub New(stream As System.IO.Stream)
            ' The stream is handed to the base as is.
            MyBase.New(stream)
        End Sub

#Region "テーブルデータの書き込み"

        ''' <summary>
        ''' テーブルデータを書き込みます。
        ''' </summary>
        ''' <param name="collection">テーブルデータの集合</param>
        ''' <remarks></remarks>
        Public Overloads Sub Write(collection As List(Of TableEntity))
            ' Rows are written in list order. An empty list writes nothing, a Nothing list throws,
            ' and an exception partway through leaves the earlier rows written.
            For Each target As TableEntity In collection
                Me.Write(target)
            Next
        End Sub

        ''' <summary>
        ''' テーブルデータを書き込みます。
        ''' </summary>
        ''' <param name="entity">テーブルデータ</param>
        ''' <remarks></remarks>
        Public MustOverride Overloads Sub Write(entity As TableEntity)

#End Region

#Region "テーブルデータの読み込み"

        ''' <summary>
        ''' テーブルデータを読み込みます。
        ''' </summary>
        ''' <param name="collection">テーブルデータの集合</param>
        ''' <returns>読み込んだ行数</returns>
        ''' <remarks></remarks>
        Public MustOverride Overloads Function Read(collection As List(Of TableEntity)) As Integer

#End Region

    End Class

End Namespace
