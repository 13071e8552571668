' Picks the record controller subclass for a communication format, returning a new instance on
' every call.
Imports Midarel.DynaDoctor.Entity.Communication

Namespace Controller
	''' <summary>
	''' ユニークなインスタンスを持つ記録コントローラを生成するファクトリクラス。
	''' </summary>
	Public Class RecordControllerFactory

		''' <summary>
		''' 通信形式に応じたコントローラのインスタンスを生成し、返す
		''' </summary>
		''' <param name="format">通信形式</param>
		''' <returns>通信形式に応じたコントローラ</returns>
		Public Shared Function Create(ByVal format As CommunicationFormat) As RecordController

			Select Case format
				Case CommunicationFormat.Serial
					Return New SerialRecordController
				Case CommunicationFormat.Parallel
					Return New ParallelRecordController
				Case Else
					' Any other format value, including an undefined enum number, fails here with
					' the parameter name attached.
					Throw New ArgumentException(String.Format("対応しない通信フォーマット {0} が指定されました。", format), "format")
			End Select

		End Function

	End Class

End Namespace
