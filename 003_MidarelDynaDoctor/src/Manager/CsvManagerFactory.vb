Imports System.ComponentModel
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Ranges

Namespace Manager
    ''' <summary>
    ''' Builds a fresh CSV output manager for the requested CsvType through one shared method. The
    ''' normal manager takes the analyzer, indication items, synchronizing object, status callback,
    ''' range factory, minimum interval and separator-check flag. The raw-data manager takes only
    ''' the synchronizing object and output range factory.
    ''' </summary>
    Public Class CsvManagerFactory
        ''' <summary>CSV のマネージャークラスを生成します。</summary>
        ''' <param name="type">CSV出力の種類</param>
        ''' <returns>CSV のマネージャークラス</returns>
        Public Shared Function Create(ByVal type As CsvType,
                                      ByVal analyzer As IProtocolAnalyzer,
                                      ByVal indicationCollection As IEnumerable(Of IndicationItem),
                                      ByVal synchronizingObject As ISynchronizeInvoke,
                                      ByVal setStatusAction As Action(Of IProtocolAnalyzer),
                                      ByVal outputRangeFactory As IOutputRangeFactory,
                                      ByVal minimumIntervalSeconds As Double,
                                      ByVal canCheckInSeparateChar As Boolean) As ICsvManager

            ' Nothing is cached between calls, so each call returns a new manager instance.
            Select Case type
                Case CsvType.Normal
                    ' IndicationCollection's setter calls ToList, so passing Nothing for
                    ' indicationCollection throws here.
                    Return New CsvManager With {
                        .Analyzer = analyzer,
                        .IndicationCollection = indicationCollection,
                        .SynchronizingObject = synchronizingObject,
                        .SetStatusAction = setStatusAction,
                        .OutputRangeFactory = outputRangeFactory,
                        .MinimumIntervalSeconds = minimumIntervalSeconds,
                        .CanCheckInSeparateChar = canCheckInSeparateChar}
                Case CsvType.Raw
                    ' For Raw, analyzer, indicationCollection, setStatusAction,
                    ' minimumIntervalSeconds and canCheckInSeparateChar are ignored, so Nothing
                    ' for indicationCollection causes no error on this path.
                    Return New RawDataCsvManager With {
                        .SynchronizingObject = synchronizingObject,
                        .OutputRangeFactory = outputRangeFactory}
                ' Any CsvType without a manager throws ArgumentException instead of returning
                ' Nothing.
                Case Else
                    ' The second argument names the offending parameter, so the exception's
                    ' ParamName reads "type".
                    Throw New ArgumentException("対応する CSV 出力マネージャーを生成できません。", "type")
            End Select
        End Function
    End Class
End Namespace
