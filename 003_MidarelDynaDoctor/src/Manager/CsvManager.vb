' Writes decoded frame data as delimited text rows, one column per indication item, using the
' separators and the header, body and footer formats from the template. For each frame, OutputBody
' first feeds the frame into the analyzer's drawing buffer, then decides by time window and
' minimum interval whether to write it. OutputField then asks the analyzer to decode every item
' and formats the values into one line. Analyzer and IndicationCollection must be set before
' output starts, and SetStatusAction, when set, receives the same analyzer just before each row is
' produced.
Imports System.IO
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Controller
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Ranges

Namespace Manager
    Public Class CsvManager
        Inherits AbstractCsvManager

#Region "プロパティ"
        ''' <summary>機器との通信及び解析処理を担うクラスを取得又は設定します。</summary>
        ''' <value>機器との通信及び解析処理を担うオブジェクト</value>
        ''' <returns>機器との通信及び解析処理を担うオブジェクト</returns>
        Public Property Analyzer() As IProtocolAnalyzer

        Private _indicationCollection As IList(Of IndicationItem)
        ''' <summary>CSV 出力を行うアイテムセットを取得又は設定します。</summary>
        ''' <value>CSV 出力を行うアイテムセット</value>
        ''' <returns>CSV 出力を行うアイテムセット</returns>
        Public Property IndicationCollection() As IEnumerable(Of IndicationItem)
            Get
                Return _indicationCollection
            End Get
            Set(value As IEnumerable(Of IndicationItem))
                ' ToList takes a snapshot, so later changes to the caller's sequence do not alter
                ' the columns, and OutputField can use Count and positional access.
                _indicationCollection = value.ToList
            End Set
        End Property

        ''' <summary>
        ''' False by default, so every frame passes the time window and only the minimum interval
        ''' filters rows.
        ''' </summary>
        Private _isExtract As Boolean = False
        ''' <summary>CSV 出力を行う時間帯で絞り込むかどうかを示す値を取得又は設定します。</summary>
        ''' <value>CSV 出力を行う時間帯で絞り込む場合は True。それ以外は False</value>
        ''' <returns>CSV 出力を行う時間帯で絞り込む場合は True。それ以外は False</returns>
        Public Property IsExtract() As Boolean
            Get
                Return _isExtract
            End Get
            Set(value As Boolean)
                _isExtract = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to 1 second. A frame is written only if it is at least this many absolute
        ''' seconds from the last written frame, so a value of 0 or below lets every frame through.
        ''' </summary>
        Private _MinimumIntervalSeconds As Double = 1
        ''' <summary>時間間隔</summary>
        Public Property MinimumIntervalSeconds As Double
            Get
                Return Me._MinimumIntervalSeconds
            End Get
            Set(value As Double)
                Me._MinimumIntervalSeconds = value
            End Set
        End Property

        ''' <summary>
        ''' CheckOutput uses only the hour, minute and second. If both times stay at Date.MinValue,
        ''' both read as 00:00:00, so an enabled filter passes only frames stamped within the first
        ''' second of a day.
        ''' </summary>
        Private _startTime As DateTime = Date.MinValue
        ''' <summary>CSV 出力を行う開始時間を取得又は設定します。</summary>
        ''' <value>CSV 出力を行う開始時間</value>
        ''' <returns>CSV 出力を行う開始時間</returns>
        Public Property StartTime() As Date
            Get
                Return _startTime
            End Get
            Set(value As Date)
                _startTime = value
            End Set
        End Property

        Private _endTime As DateTime = Date.MinValue
        ''' <summary>CSV 出力を行う終了時間を取得又は設定します。</summary>
        ''' <value>CSV 出力を行う終了時間</value>
        ''' <returns>CSV 出力を行う終了時間</returns>
        Public Property EndTime() As Date
            Get
                Return _endTime
            End Get
            Set(value As Date)
                _endTime = value
            End Set
        End Property

        Protected Overrides ReadOnly Property TemplateKey() As String
            Get
                Return "Csv"
            End Get
        End Property

        Private _setStatusAction As Action(Of IProtocolAnalyzer)
        Public Property SetStatusAction() As Action(Of IProtocolAnalyzer)
            Get
                Return _setStatusAction
            End Get
            Set(value As Action(Of IProtocolAnalyzer))
                _setStatusAction = value
            End Set
        End Property

        Public Property CanCheckInSeparateChar() As Boolean = False
#End Region

        ''' <summary>
        ''' Builds one header line: the template's header value, then the separator and a column
        ''' name for each item. Header sub-values act as flags. "*WithTitle" puts the item's title
        ''' before its name, joined by the first sub-value, and "*RemoveNewLine" strips line breaks
        ''' from both. With separator ",", title "Engine", joiner "/" and name "Speed", the column
        ''' is written as ",Engine/Speed".
        ''' </summary>
        Protected Overrides Sub OutputHeader(ByVal writer As StreamWriter, ByVal template As TemplateEntity)

            Dim header = template.Items.GetFormat(FormatArea.Header, "-1")
            Dim result = header.Value
            Dim isFieldWithTitle = header.SubValue.Contains("*WithTitle")
            Dim isRemoveNewLine = header.SubValue.Contains("*RemoveNewLine")
            Dim titleName = If(header.SubValue.ElementAtOrDefault(0), String.Empty)

            Dim separator = template.Items.GetFormatValue(FormatArea.Separator, "-1")
            For Each item In IndicationCollection
                Dim fieldName = If(isRemoveNewLine, item.Name.RemoveNewLines, item.Name)
                Dim fieldTitle = If(isRemoveNewLine, item.Title.RemoveNewLines, item.Title)
                Dim field = If(isFieldWithTitle, String.Format("{0}{1}{2}", fieldTitle, titleName, fieldName), fieldName)
                ' A name that contains the separator or a space is wrapped in double quotes, so
                ' "Engine Speed" is written as ,"Engine Speed". An empty separator is found at
                ' index 0, so every name is then quoted.
                If field.IndexOf(separator) >= 0 OrElse field.IndexOf(" ") >= 0 Then
                    result &= String.Format("{0}""{1}""", separator, field)
                Else
                    result &= (separator & field)
                End If
            Next
            writer.WriteLine(result)
        End Sub

        ''' <summary>
        ''' Every frame except the last goes through the interval check. The last frame is written
        ''' whenever it passes the time window, regardless of the interval. The buffer must hold at
        ''' least one frame, because the last element is read unconditionally.
        ''' </summary>
        Protected Overrides Sub OutputBody(ByVal writer As StreamWriter, ByVal buffer() As FrameBuffer, ByVal template As TemplateEntity)
            Dim isOutput = True
            Dim lastTime As Date = Date.MinValue
            For count = 0 To buffer.Length - 2
                ' Every frame is accumulated, even one that is not written, so the analyzer's
                ' state covers the full stream when a later row is decoded.
                Analyzer.DrawingBuffer.Accumulate(buffer(count), True)
                If Me.IsExtract Then
                    isOutput = Me.CheckOutput(buffer(count).Time)
                End If
                Dim time = buffer(count).Time.Subtract(lastTime)
                ' lastTime starts at Date.MinValue, so the first frame inside the window always
                ' passes. With a 1 second interval and frames at 0.0, 0.4, 0.9 and 1.2 seconds,
                ' rows are written for 0.0 and 1.2.
                If isOutput AndAlso (Math.Abs(time.TotalSeconds) >= MinimumIntervalSeconds) Then
                    Me.SetStatus()
                    Me.OutputField(writer, buffer(count), template)
                    lastTime = buffer(count).Time
                End If
                ' With 5 frames, counts 0 to 3 report 0, 25, 50 and 75, and the final call below
                ' reports 100.
                OnProgressChange(Convert.ToInt32((CDbl(count) / CDbl(buffer.Length - 1)) * 100))
            Next
            If Me.IsExtract Then
                isOutput = Me.CheckOutput(buffer(buffer.Length - 1).Time)
            End If
            If isOutput Then
                ' Unlike in the loop, the final frame is accumulated only when it is going to be
                ' written.
                Analyzer.DrawingBuffer.Accumulate(buffer(buffer.Length - 1), True)
                Me.SetStatus()
                Me.OutputField(writer, buffer(buffer.Length - 1), template)
            End If
            OnProgressChange(100)
        End Sub

        ''' <summary>
        ''' The body is fetched anew on each call and extended with a separator and placeholder per
        ''' item, then filled with the time and the values. With body "{0}", separator "," and two
        ''' items, the format becomes "{0},{1},{2}".
        ''' </summary>
        Private Sub OutputField(ByVal writer As StreamWriter, ByVal buffer As FrameBuffer, ByVal template As TemplateEntity)
            '書式制御文字を取得 
            Dim body = template.Items.GetFormatValue(FormatArea.Body, "-1")
            Dim separator = template.Items.GetFormatValue(FormatArea.Separator, "-1")
            Dim field = template.Items.GetFormat(FormatArea.Field, "0")
            Dim format = field.Value.Split(",")
            Dim result As New List(Of String)
            ' When the field value has "FORMAT" (any case) as its second comma-separated part, the
            ' first field sub-value is used as the time format.
            If format.Length >= 2 AndAlso String.Equals(format(1).ToUpperInvariant(), "FORMAT") Then
                result.Add(VALRIVIA.Framework.Util.StringUtils.ToGlobalize(buffer.Time.ToString(), field.SubValue(0)))
            Else
                result.Add(VALRIVIA.Framework.Util.StringUtils.ToGlobalize(buffer.Time.ToString()))
            End If
            For i As Integer = 0 To _indicationCollection.Count - 1
                body &= (separator & "{" & (i + 1).ToString() & "}")
                Dim item = IndicationCollection.ElementAtOrDefault(i)
                Dim value = String.Format(item.Format, Analyzer.Analyze(item.Address, item.Type, item.SubParameter))
                ' Quoting of values is opt-in: a value that contains the separator is wrapped in
                ' double quotes only when CanCheckInSeparateChar is set.
                If CanCheckInSeparateChar AndAlso value.IndexOf(separator) >= 0 Then
                    value = String.Format("""{0}""", value)
                End If
                result.Add(value)
            Next
            writer.WriteLine(String.Format(body, result.ToArray()))
        End Sub

        Protected Overrides Sub OutputFooter(ByVal writer As StreamWriter, ByVal template As TemplateEntity)
            writer.WriteLine(template.Items.GetFormatValue(FormatArea.Footer, "-1"))
        End Sub

        ''' <summary>
        ''' Compares the time of day to the second; the date part is ignored. StartTime
        ''' later than EndTime takes the second branch, for a window that wraps past midnight.
        ''' </summary>
        Private Function CheckOutput(ByVal receivedTime As Date) As Boolean
            Dim result As Boolean = False
            ' Seconds are the finest unit kept, so with EndTime at 10:00:00 a frame at
            ' 10:00:00.900 still passes. With StartTime 22:00 and EndTime 02:00 on the same date,
            ' frames at 23:30 and 01:00 pass and a frame at 12:00 does not.
            Dim startOfDay = New TimeSpan(StartTime.Hour, StartTime.Minute, StartTime.Second)
            Dim endOfDay = New TimeSpan(EndTime.Hour, EndTime.Minute, EndTime.Second)
            Dim receivedOfDay = New TimeSpan(receivedTime.Hour, receivedTime.Minute, receivedTime.Second)
            '時間帯
            If StartTime <= EndTime Then
                If startOfDay <= receivedOfDay _
                    AndAlso receivedOfDay <= endOfDay Then
                    result = True
                End If

            Else
                result = (startOfDay <= receivedOfDay OrElse receivedOfDay <= endOfDay)
            End If

            Return result
        End Function

        ''' <summary>
        ''' Gives the caller a hook on the analyzer just before a row is decoded. Nothing happens
        ''' when no callback is set.
        ''' </summary>
        Private Sub SetStatus()
            If _setStatusAction IsNot Nothing Then
                _setStatusAction(Me._analyzer)
            End If
        End Sub
    End Class
End Namespace
