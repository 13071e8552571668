' Loads the application parameters from the file named by the "Parameter" app setting in the
' application folder, and writes them back to that same file. A file that cannot be deserialized
' is replaced by the "Initial" parameters, and an unavailable language setting is replaced by the
' initial language alone.
Imports System.IO
Imports VALRIVIA.Framework.Serialization
Imports VALRIVIA.Framework.Util
Imports Midarel.DynaDoctor.Entity

Namespace Manager
    Public Class ParameterManager
        ''' <summary>
        ''' パラメータ情報を読み込む処理
        ''' </summary>
        Public Function Read() As Parameter
            Dim filePath As String = Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Parameter"))
            Dim result As Parameter = New XmlFileSerializer(Of Parameter)().Deserialize(filePath)
            ' A missing result is replaced entirely, but when only the language is unavailable
            ' just that property is taken from the initial file and every other saved value is
            ' kept.
            If result Is Nothing Then
                ' パラメータファイルをデシリアライズに失敗した場合
                result = ReadInitialParameter()
            ElseIf Not result.Language.IsAvailable() Then
                ' デシリアライズした言語設定がない場合
                result.Language = ReadInitialParameter().Language
            End If
            ' シリアル通信 ポート番号
            result.CandidatePortNo = result.SerialSetting.PortNo
            Return result
        End Function

        ''' <summary>
        ''' 初期設定のパラメータ情報を読み込む処理
        ''' </summary>
        Private Function ReadInitialParameter() As Parameter
            Dim filePath As String = Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Initial"))
            ' Falls back to a new Parameter when the initial file cannot be deserialized either,
            ' so Read never receives Nothing from this method.
            Return If(New XmlFileSerializer(Of Parameter)().Deserialize(filePath), New Parameter())
        End Function

        ''' <summary>
        ''' パラメータ情報を書き込む処理
        ''' </summary>
        Public Sub Write(ByVal entity As Parameter)
            Dim filePath As String = Path.Combine(AppUtils.GetAppPath(), AppUtils.GetAppSetting("Parameter"))
            ' Overwrites the file that Read loads, so the saved values are what the next Read
            ' returns.
            Call New XmlFileSerializer(Of Parameter)().Serialize(filePath, entity)
        End Sub
    End Class
End Namespace
