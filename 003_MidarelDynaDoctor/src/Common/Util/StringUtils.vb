Imports System.Collections.Generic
Imports System.IO
Imports VALRIVIA.Framework.Util

Namespace Common.Util
    ''' <summary>
    ''' 文字列操作を行うユーティリティクラスです。
    ''' </summary>
    Public Class StringUtils
        ''' <summary>
        ''' 指定したパラメータを Invariant 文字列に変換します。
        ''' </summary>
        ''' <param name="value">パラメータの値。</param>
        ''' <returns>Invariant 文字列。</returns>
        Public Shared Function GlobalizeParameter(value As String) As String
            ' These overloads only forward to VALRIVIA.Framework.Util.StringUtils. The conversion rules
            ' are defined there.
            Return VALRIVIA.Framework.Util.StringUtils.ToGlobalize(value)
        End Function

        ''' <summary>
        ''' パラメータの値を Invariant 文字列に変換します。
        ''' </summary>
        ''' <param name="value">パラメータの値。</param>
        ''' <param name="format">フォーマット。</param>
        ''' <returns>Invariant 文字列。</returns>
        Public Shared Function GlobalizeParameter(value As String, format As String) As String
            Return VALRIVIA.Framework.Util.StringUtils.ToGlobalize(value, format)
        End Function

        ''' <summary>
        ''' パラメータの値を Invariant 文字列に変換します。
        ''' </summary>
        ''' <param name="type">パラメータのタイプ。</param>
        ''' <param name="value">パラメータの値。</param>
        ''' <returns>Invariant 文字列。</returns>
        Public Shared Function GlobalizeParameter(type As Type, value As String) As String
            Return VALRIVIA.Framework.Util.StringUtils.ToGlobalize(type, value)
        End Function

        ''' <summary>
        ''' パラメータの値を Invariant 文字列に変換します。
        ''' </summary>
        ''' <param name="type">パラメータのタイプ。</param>
        ''' <param name="value">パラメータの値。</param>
        ''' <param name="format">フォーマット。</param>
        ''' <returns>Invariant 文字列。</returns>
        Public Shared Function GlobalizeParameter(type As Type, value As String, format As String) As String
            Return VALRIVIA.Framework.Util.StringUtils.ToGlobalize(type, value, format)
        End Function

        ''' <summary>
        ''' パラメータの値を System 文字列に変換します。
        ''' </summary>
        ''' <param name="value">パラメータの値。</param>
        ''' <returns>System 文字列。</returns>
        Public Shared Function LocalizeParameter(value As String) As String
            Return VALRIVIA.Framework.Util.StringUtils.ToLocalize(value)
        End Function

        ''' <summary>
        ''' パラメータの値を System 文字列に変換します。
        ''' </summary>
        ''' <param name="value">パラメータの値。</param>
        ''' <param name="format">フォーマット。</param>
        ''' <returns>System 文字列。</returns>
        Public Shared Function LocalizeParameter(value As String, format As String) As String
            Return VALRIVIA.Framework.Util.StringUtils.ToLocalize(value, format)
        End Function

        ''' <summary>
        ''' パラメータの値を System 文字列に変換します。
        ''' </summary>
        ''' <param name="type">パラメータのタイプ。</param>
        ''' <param name="value">パラメータの値。</param>
        ''' <returns>System 文字列。</returns>
        Public Shared Function LocalizeParameter(type As Type, value As String) As String
            Return VALRIVIA.Framework.Util.StringUtils.ToLocalize(type, value)
        End Function

        ''' <summary>
        ''' パラメータの値を System 文字列に変換します。
        ''' </summary>
        ''' <param name="type">パラメータのタイプ。</param>
        ''' <param name="value">パラメータの値。</param>
        ''' <param name="format">フォーマット。</param>
        ''' <returns>System 文字列。</returns>
        Public Shared Function LocalizeParameter(type As Type, value As String, format As String) As String
            Return VALRIVIA.Framework.Util.StringUtils.ToLocalize(type, value, format)
        End Function

        ''' <summary>
        ''' DynaDoctor 設定ファイルの行を分解します。
        ''' </summary>
        ''' <param name="line">設定ファイルの行。</param>
        ''' <returns>分解したパラメータの配列。</returns>
        Public Shared Function SplitSettingData(line As String) As String()
            ' Default rules: ' starts a comment, space and comma separate values, and a double
            ' quote groups text. Example: a, "b c" 'x gives {"a", "b c"}.
            Dim comments As New List(Of String) From {"'"}
            Dim separators As New List(Of String) From {" ", ","}
            Dim quates As New List(Of String) From {""""}

            Return SplitSettingData(line, comments, separators, quates)
        End Function

        ''' <summary>
        ''' DynaDoctor 設定ファイルの行を分解します。
        ''' </summary>
        ''' <param name="line">設定ファイルの行。</param>
        ''' <param name="comment">コメント記号。</param>
        ''' <param name="separator">区切り文字記号。</param>
        ''' <param name="quate">括り文字記号。</param>
        ''' <returns>分解したパラメータの配列。</returns>
        Public Shared Function SplitSettingData(line As String, _
                                                comment As List(Of String), _
                                                separator As List(Of String), _
                                                quate As List(Of String)) As String()
            Dim values As New List(Of String)
            Dim value As String = String.Empty
            Dim clauseOpen As Boolean = False
            Do Until String.IsNullOrEmpty(line)
                ' Each step compares a single character with the lists, so multi-character markers
                ' never match.
                Dim s As String = line.Substring(0, 1)
                ' The comment check comes before the quote state. A comment character therefore
                ' ends the line even inside quotes.
                If comment.Contains(s) Then Exit Do
                If separator.Contains(s) Then
                    If Not clauseOpen Then
                        ' Runs of separators add no empty entries, so a,,b gives {"a", "b"}.
                        If Not String.IsNullOrEmpty(value) Then
                            values.Add(value)
                            value = String.Empty
                        End If
                    Else
                        ' Inside quotes a separator is kept as text.
                        value &= s
                    End If
                ElseIf quate.Contains(s) Then
                    ' Quote marks are dropped. An unclosed quote keeps the rest of the line as one
                    ' value, and "" adds no entry.
                    clauseOpen = Not clauseOpen
                Else
                    value &= s
                End If
                line = line.Remove(0, 1)
            Loop
            ' The last value has no trailing separator, so it is added here.
            If value <> String.Empty Then values.Add(value)
            Return values.ToArray()
        End Function


        Public Shared Function HasInvalidFileNameChar(value As String, ByRef invalidChar As Char) As Boolean
            ' Path separators count as invalid file name characters, so a full path returns True.
            ' invalidChar is left unchanged when nothing is found.
            Dim charIndex As Integer = value.IndexOfAny(Path.GetInvalidFileNameChars())
            Dim result As Boolean = charIndex > -1
            If charIndex > -1 Then invalidChar = value(charIndex)
            Return result
        End Function
    End Class
End Namespace
