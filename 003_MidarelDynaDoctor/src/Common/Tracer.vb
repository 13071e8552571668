' Formats exception details into a text block and sends it both to System.Diagnostics.Trace and to
' a per-day log file in the application's log folder. Write routes an AggregateException to
' TraceAggregateException, which hands each inner exception to TraceWrite. TraceWrite then walks
' the InnerException chain recursively and emits one block per exception.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Common.Util
Imports VALRIVIA.Framework.Util

Namespace Common
    ''' <summary>
    ''' Provides trace functions.
    ''' </summary>
    Public Module Tracer
        ''' <summary>
        ''' Trace-Writes the given exception.
        ''' </summary>
        ''' <param name="ex">The exception to trace.</param>
        Public Sub Write(ex As Exception)
            Dim ae = TryCast(ex, AggregateException)
            If ae IsNot Nothing Then
                TraceAggregateException(ae)
            Else
                TraceWrite(ex)
            End If
        End Sub

        ''' <summary>
        ''' 例外を Trace-Writes で書き込みます。
        ''' </summary>
        ''' <param name="ex">例外オブジェクト。</param>
        Public Sub TraceWrite(ex As Exception)
            ' Nothing ends the recursion at the bottom of the InnerException chain.
            If ex Is Nothing Then Exit Sub

            Dim mes As New StringBuilder()
            mes.AppendFormat("[{0}]\n", Now)
            mes.AppendFormat("(Software)  {0}\n", AppUtil.GetInfomationSoftware())
            mes.AppendFormat("(OS)        {0}\n", AppUtil.GetInfomationOS())
            ' When Source is Nothing, the null-conditional yields no value, so this line reads
            ' just "0x".
            mes.AppendFormat("(HashCode)  0x{0:X}\n", ex.Source?.GetHashCode())
            mes.AppendFormat("(Source)    {0}\n", ex.Source)
            mes.AppendFormat("(Name)      {0}\n", ex.TargetSite?.Name)
            mes.AppendFormat("(Exception) {0}\n", ex.Message)
            mes.AppendFormat("(StackTrace)\n{0}\n", ex.StackTrace)
            ' VB string literals have no escape sequences, so each "\n" above is a literal
            ' backslash followed by n, and this Replace turns them into CRLF.
            mes = mes.Replace("\n", vbCrLf)

            ' -- 例外情報を Trace に書き込む
            Trace.WriteLine(mes.ToString())
            ' Log-file failures are only traced by message, so the Trace output already written
            ' stands and inner exceptions are still processed.
            Try
                Dim dir As String = Path.Combine(VALRIVIA.Framework.Util.AppUtils.GetAppPath(), "log")
                If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
                ' There is one file per product name and day, and opening it with append set to
                ' True adds each block to the end.
                Dim logPath As String = Path.Combine(dir, String.Format("{0}_{1:yyyy-MM-dd}.log", Application.ProductName, DateTime.Now))
                Using sw As New StreamWriter(logPath, True)
                    sw.Write(mes.ToString())
                    sw.Close()
                End Using

            Catch ex2 As Exception
                Trace.WriteLine(ex2.Message)
            End Try
            If ex.InnerException IsNot Nothing Then
                TraceWrite(ex.InnerException)
            End If
        End Sub

        ''' <summary>
        ''' 集合例外を Trace-Writes で書き込みます。
        ''' </summary>
        ''' <param name="ex">例外オブジェクト。</param>
        Public Sub TraceAggregateException(ex As AggregateException)
            ' Any nested AggregateException among the inners is written by TraceWrite as an
            ' ordinary exception and is not expanded again here.
            If ex.InnerExceptions IsNot Nothing AndAlso ex.InnerExceptions.Count > 0 Then
                For Each sub_ex In ex.InnerExceptions
                    TraceWrite(sub_ex)
                Next
            ElseIf ex.InnerException IsNot Nothing Then
                TraceWrite(ex.InnerException)
            End If
        End Sub
    End Module
End Namespace
