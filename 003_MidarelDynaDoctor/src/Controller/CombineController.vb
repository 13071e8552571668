Imports System.IO
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.File
Imports VALRIVIA.Framework.UI.Forms.Control

Namespace Controller
    ''' <summary>
    ''' 複数の記録ファイルを時刻順に 1 つのファイルへ結合するコントローラーです。
    ''' </summary>
    Public Class CombineController
        Inherits AbstractController

        ''' <summary>結合するファイル</summary>
        Public ReadOnly Property Sources As New List(Of CombineEntity)
        ''' <summary>結合先のファイルパス</summary>
        Public Property Destination As String
        ''' <summary>結合元・結合先のファイル種別</summary>
        Public Property FileType As FileType
        ''' <summary>ファイルバージョン</summary>
        Public Property FileVersion As Integer
        ''' <summary>ヘッダーに書くシステム種別</summary>
        Public Property SystemType As SystemType
        ''' <summary>通信フォーマット</summary>
        Public Property Format As CommunicationFormat

        ''' <summary>
        ''' 開始日時の順にファイルを読み、全フレームを時刻順に並べて書き出します。
        ''' 成功すると Completed、失敗すると Error と Faulted を例外とともに通知します
        ''' (Error は結合画面のメッセージ、Faulted は進捗画面を閉じるためのものです)。
        ''' </summary>
        Public Overrides Sub Execute()
            Try
                Dim factory As New FileStreamFactory
                Dim frames As New List(Of FrameBuffer)
                ' Sources are sorted once by StartDate into a list. OrderBy is stable, so files
                ' with equal StartDate keep their order in Sources.
                Dim ordered = Sources.OrderBy(Function(s) s.StartDate).ToList()
                For index As Integer = 0 To ordered.Count - 1
                    ' Each file gets a fresh pool. Its frames are appended to frames after the
                    ' reader is closed.
                    Dim pool As New BufferPool
                    ' FileShare.ReadWrite lets a source file stay open for writing elsewhere. If
                    ' the factory returns a stream that is not a DataFileStream, the cast throws
                    ' and the failure is reported as Error and Faulted.
                    Using reader = CType(factory.GetFileStream(FileType, FileVersion, Format, ordered(index).FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), DataFileStream)
                        ' Reading starts at the data start position, so the source files' headers
                        ' are not copied.
                        reader.Seek(0, SeekMode.DataStart)
                        reader.Read(pool)
                    End Using
                    frames.AddRange(pool.Frame)
                    ' The divisor is Count + 1, so reading never reports 100; the last step
                    ' belongs to writing. With 3 files the steps are 25, 50 and 75, then 100 after
                    ' writing.
                    OnProgressChange((index + 1) * 100 \ (ordered.Count + 1))
                Next

                ' OrderBy is stable, so frames with the same time keep their file order.
                Using writer = CType(factory.GetFileStream(FileType, FileVersion, Format, Destination, FileMode.Create, FileAccess.ReadWrite, FileShare.None), DataFileStream)
                    ' The header is built from FileType, SystemType and Format, not taken from any
                    ' source. When the factory returns Nothing, the output has no header.
                    Dim header = (New FileHeaderFactory).GetFileHeader(FileType, SystemType, Format)
                    If header IsNot Nothing Then writer.Write(header)
                    For Each frame In frames.OrderBy(Function(f) f.Time)
                        writer.Write(frame)
                    Next
                End Using
                OnProgressChange(100)
                OnProcessStateChange(ProcessState.Completed)
            Catch ex As Threading.ThreadAbortException
                ' An abort from Stop ends here. Only Canceled is reported, with no Error.
                OnProcessStateChange(ProcessState.Canceled)
            Catch ex As Exception
                ' Both notifications carry the same exception, Error first and Faulted second.
                OnProcessStateChange(ProcessState.Error, ex)
                OnProcessStateChange(ProcessState.Faulted, ex)
            End Try
        End Sub
    End Class
End Namespace
