' Generates unused date-stamped file names and converts between an array of paths and a single
' space-separated line. GetNewFileName builds a template containing a %no% placeholder and probes
' the file system with increasing tokens until a name is free. ToMultiFileString wraps paths that
' contain spaces in double quotes, and ToMultiFileArray splits on unquoted spaces and drops the
' quotes.
Imports System.IO
Imports VALRIVIA.Framework.Util

Namespace Common.Util
    ''' <summary>
    ''' ファイル操作を行うためのユーティリティクラスです。
    ''' </summary>
    Public Class FileUtils
        ''' <summary>
        ''' フォルダー名とサイクルから新しい有効なファイル名を返します。
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function GetNewFileName(folder As String, cycle As Cycle) As String
            Return GetNewFileName(folder, cycle, ".DAT")
        End Function

        ''' <summary>
        ''' フォルダー名、サイクル、拡張子から新しい有効なファイル名を返します。
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function GetNewFileName(folder As String, cycle As Cycle, extension As String) As String
            ' A Nothing extension throws NullReferenceException here, while "csv" and ".csv" both
            ' become ".csv".
            If Not extension.StartsWith(".") Then extension = "." & extension

            Dim fileNameOld As String = String.Empty
            ' OneDay stamps only the date (yyMMdd), and every other cycle adds the hour
            ' (yyMMdd_HH), giving a separate name family per hour.
            If cycle <> Midarel.DynaDoctor.Cycle.OneDay Then
                fileNameOld = String.Format("{0}_%no%{1}", DateTime.Now.ToString("yyMMdd_HH"), extension)
            Else
                fileNameOld = String.Format("{0}_%no%{1}", DateTime.Now.ToString("yyMMdd"), extension)
            End If
            If Not folder.EndsWith("\") Then folder &= "\"
            folder &= fileNameOld

            ' Probing starts at index 1 and stops at the first token whose path does not exist;
            ' for example, folder "C:\data" with OneDay and "csv" yields
            ' C:\data\<yyMMdd>_<token>.csv.
            Dim index As Integer = 1
            Dim fileNameNew As String = VALRIVIA.Framework.Util.StringUtils.ToAlphabet(index)
            While IO.File.Exists(folder.Replace("%no%", fileNameNew))
                index += 1
                fileNameNew = VALRIVIA.Framework.Util.StringUtils.ToAlphabet(index)
            End While

            Return folder.Replace("%no%", fileNameNew)
        End Function

        ''' <summary>
        ''' 複数のファイルから1行の文字列に変換します。
        ''' </summary>
        ''' <param name="filePaths">ファイルパス。</param>
        ''' <returns>変換されたファイルパス文字列。</returns>
        Public Shared Function ToMultiFileString(ByVal filePaths() As String) As String
            Dim buff As String = String.Empty
            For Each filePath As String In filePaths
                ' For example, {"a.txt", "C:\My Files\b.txt"} becomes a.txt "C:\My Files\b.txt"
                ' once the trailing space is trimmed, and an empty array gives an empty string.
                If filePath.IndexOf(" "c) > 0 Then
                    buff &= $"""{filePath}"" "
                Else
                    buff &= $"{filePath} "
                End If
            Next
            Return buff.TrimEnd()
        End Function

        ''' <summary>
        ''' 1行の文字列から複数のファイルに変換します。
        ''' </summary>
        ''' <param name="filePath">ファイルパス。</param>
        ''' <returns>変換されたファイルパスの配列。</returns>
        Public Shared Function ToMultiFileArray(filePath As String) As String()
            Dim buff As New List(Of String)
            Dim file As String = String.Empty
            Dim clauseOpen As Boolean = False

            ' Scans one character at a time: quotes toggle clauseOpen and are never copied, and
            ' spaces outside quotes end the current token. Consecutive spaces add no empty
            ' entries, and Nothing or "" returns an empty array.
            Do Until String.IsNullOrEmpty(filePath)
                Dim s As String = filePath.Substring(0, 1)
                If s = " " Then
                    If Not clauseOpen AndAlso Not String.IsNullOrEmpty(file) Then
                        buff.Add(file)
                        file = String.Empty
                    ElseIf clauseOpen Then
                        file += s
                    End If
                ElseIf s = """" Then
                    clauseOpen = Not clauseOpen
                Else
                    file += s
                End If
                filePath = filePath.Substring(1)
            Loop
            ' Flushes the last token, which after an unclosed quote holds everything that followed
            ' it, spaces included.
            If Not String.IsNullOrEmpty(file) Then buff.Add(file)
            Return buff.ToArray()
        End Function
    End Class
End Namespace
