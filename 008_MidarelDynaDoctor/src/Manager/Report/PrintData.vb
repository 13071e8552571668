' Holds the report data set, the client, the tester and a set of captured images, and turns each
' check-sheet item into the text or picture for its cell. GetData and GetImage pick a private
' getter from the item's Type, ignoring case. Each getter either reads a named property by
' reflection from the matching object or looks up an image by its position. Text results then pass
' through ManufactureParameter when the item carries a manufacture key. Images must be added with
' AddImage before GetData or GetImage is called, because the title and image getters only see
' images that have been stored.
Namespace Manager.Report
	''' <summary>
	''' 表示用于打印的数据
	''' </summary>
	Public Class PrintData
		Private _report As Table.DataSet.ReportDataSet
		Private _client As Table.Client
		Private _tester As Table.Tester
		''' <summary>
		''' Images are keyed by display type as an integer, with at most one image per type; a later
		''' AddImage replaces the earlier one.
		''' </summary>
		Private _image As Dictionary(Of Integer, Image)
		''' <summary>
		''' 获取报告数据
		''' </summary>
		Public ReadOnly Property Report As Table.DataSet.ReportDataSet
			Get
				Return _report
			End Get
		End Property
		''' <summary>
		''' 获取客户数据
		''' </summary>
		Public ReadOnly Property Client As Table.Client
			Get
				Return _client
			End Get
		End Property
		''' <summary>
		''' 获取测试员数据
		''' </summary>
		Public ReadOnly Property Tester As Table.Tester
			Get
				Return _tester
			End Get
		End Property
		''' <summary>
		''' 获取循环图像
		''' </summary>
		Public ReadOnly Property CycleImages As IEnumerable(Of Image)
			Get
				' Builds a new list on each read, in the fixed order DiagramCommunication then
				' DiagramCycle. Types with no image are skipped, so later positions move up: with
				' only DiagramCycle stored, index 0 is the DiagramCycle image.
				Dim images As New List(Of Image)()
				For Each displayType As DisplayTypes In {DisplayTypes.DiagramCommunication, DisplayTypes.DiagramCycle}
					If _image.ContainsKey(displayType) Then
						images.Add(_image(displayType))
					End If
				Next
				Return images
			End Get
		End Property
		Public ReadOnly Property DisplayImages As IEnumerable(Of Image)
			Get
				Dim images As New List(Of Image)()
				' Uses the same scheme as CycleImages with its own fixed order: with
				' RefrigerantCycle and IceGraph stored, index 0 is RefrigerantCycle and index 1 is
				' IceGraph.
				For Each displayType As DisplayTypes In {DisplayTypes.RefrigerantCycle, DisplayTypes.SystemDataTable, DisplayTypes.IndoorOperation, DisplayTypes.OutdoorGraph, DisplayTypes.IceGraph}
					If _image.ContainsKey(displayType) Then
						images.Add(_image(displayType))
					End If
				Next
				Return images
			End Get
		End Property
		''' <summary>
		''' 初始化PrintData类的新实例
		''' </summary>
		''' <param name="report">数据源</param>
		''' <param name="client">客户信息</param>
		''' <param name="tester">测试员信息</param>
		Public Sub New(report As Table.DataSet.ReportDataSet, client As Table.Client, tester As Table.Tester)
			Me._report = report
			Me._client = client
			Me._tester = tester
			_image = New Dictionary(Of Integer, Image)()
		End Sub
		''' <summary>
		''' 添加指定类型<see cref="Midarel.DynaDoctor.DisplayTypes"/>的图像
		''' </summary>
		''' <param name="displayType">图像类型</param>
		''' <param name="image">包含图像的Image</param>
		Public Sub AddImage(displayType As Integer, image As Image)
			' Replaces an existing image of the same type instead of throwing, so repeated
			' captures keep only the latest one.
			If _image.ContainsKey(displayType) Then
				_image(displayType) = image
			Else
				_image.Add(displayType, image)
			End If
		End Sub
		''' <summary>
		''' 指定的显示类型的图像是否存在
		''' </summary>
		''' <param name="displayType">显示类型</param>
		Public Function ExistsImage(displayType As Integer) As Boolean
			Return _image.ContainsKey(displayType)
		End Function

		''' <summary>
		''' 获取指定表单项的数据
		''' </summary>
		Public Function GetData(item As Entity.Report.CheckItemEntity) As String
			' The Static table is built on the first call for this instance and reused afterwards.
			' Its keys are lower case because the item type is lowered before the lookup.
			Static dic As New Dictionary(Of String, Common.Func(Of Entity.Report.CheckItemEntity, Object))()
			If dic.Count = 0 Then
				dic.Add("report", AddressOf GetReportData)
				dic.Add("project", AddressOf GetProjectData)
				dic.Add("client", AddressOf GetClientData)
				dic.Add("tester", AddressOf GetTesterData)
				dic.Add("outdoorinformation", AddressOf GetOutdoorInformationData)
				dic.Add("outdoormodel", AddressOf GetOutdoorModelData)
				dic.Add("outdoorresult", AddressOf GetOutdoorResultData)
				dic.Add("indoorinformation", AddressOf GetIndoorInformationData)
				dic.Add("indoormodel", AddressOf GetIndoorModelData)
				dic.Add("indoorresult", AddressOf GetIndoorResultData)
				dic.Add("iceinformation", AddressOf GetIceInformationData)
				dic.Add("icemodel", AddressOf GetIceModelData)
				dic.Add("iceresult", AddressOf GetIceResultData)
				dic.Add("cycleimage", AddressOf GetCycleTextData)
				dic.Add("displayimage", AddressOf GetDisplayTextData)
			End If
			Dim obj As Object = Nothing
			' An unknown type ends as an empty string, like a getter that returns Nothing, so the
			' cell is still written.
			If dic.ContainsKey(item.Type.ToLower()) Then
				obj = dic(item.Type.ToLower()).Invoke(item)
			End If
			If obj Is Nothing Then
				Return String.Empty
			Else
				Dim strValue As String = obj.ToString()
				' Transforms the text only when a manufacture key is set; for example, key mul
				' with parameter 1000 turns 1.5 into 1500.
				If item.Manufacture IsNot Nothing AndAlso Not String.IsNullOrEmpty(item.Manufacture.Key) Then
					ManufactureParameter(item.Manufacture.Key, strValue, item.Manufacture.Parameter)
				End If
				Return strValue
			End If
		End Function

		Private Function GetReportData(item As Entity.Report.CheckItemEntity) As Object
			Return GetPropertyValue(item.Name, _report.Report)
		End Function
		Private Function GetProjectData(item As Entity.Report.CheckItemEntity) As Object
			Select Case item.Name
				Case "Comment"
					' Index is zero-based: with two comment lines, Index 2 gives 2 < 3, so an
					' empty string is returned instead of reading past the end.
					If _report.Project.GetCommentLines.Length < item.Index + 1 Then
						Return String.Empty
					End If
					Return _report.Project.GetCommentLines()(item.Index)
				Case "Proposal"
					If _report.Project.GetProposalLines.Length < item.Index + 1 Then
						Return String.Empty
					End If
					Return _report.Project.GetProposalLines()(item.Index)
				Case Else
					Return GetPropertyValue(item.Name, _report.Project)
			End Select
		End Function
		Private Function GetClientData(item As Entity.Report.CheckItemEntity) As Object
			Return GetPropertyValue(item.Name, _client)
		End Function
		Private Function GetTesterData(item As Entity.Report.CheckItemEntity) As Object
			Return GetPropertyValue(item.Name, _tester)
		End Function

		Private Function GetOutdoorInformationData(item As Entity.Report.CheckItemEntity) As Object
			Return GetPropertyValue(item.Name, _report.Outdoor.Information)
		End Function
		Private Function GetOutdoorModelData(item As Entity.Report.CheckItemEntity) As Object
			' A unit with no model entry returns Nothing, which GetData turns into an empty
			' string; the indoor and ice getters below follow the same rule.
			Dim model As Table.OutdoorModel = _report.Outdoor.Models.GetEntity(item.UnitNo)
			If model Is Nothing Then
				Return Nothing
			Else
				Return GetPropertyValue(item.Name, model)
			End If
		End Function
		Private Function GetOutdoorResultData(item As Entity.Report.CheckItemEntity) As Object
			' Results are looked up by both unit number and item number.
			Dim result As Table.OutdoorResult = _report.Outdoor.Results.GetEntity(item.UnitNo, item.ItemNo)
			If result Is Nothing Then
				Return Nothing
			Else
				Return GetPropertyValue(item.Name, result)
			End If
		End Function

		Private Function GetIndoorInformationData(item As Entity.Report.CheckItemEntity) As Object
			Return GetPropertyValue(item.Name, _report.Indoor.Information)
		End Function
		Private Function GetIndoorModelData(item As Entity.Report.CheckItemEntity) As Object
			Dim model As Table.IndoorModel = _report.Indoor.Models.GetEntity(item.UnitNo)
			If model Is Nothing Then
				Return Nothing
			Else
				Return GetPropertyValue(item.Name, model)
			End If
		End Function
		Private Function GetIndoorResultData(item As Entity.Report.CheckItemEntity) As Object
			Dim result As Table.IndoorResult = _report.Indoor.Results.GetEntity(item.UnitNo, item.ItemNo)
			If result Is Nothing Then
				Return Nothing
			Else
				Return GetPropertyValue(item.Name, result)
			End If
		End Function

		Private Function GetIceInformationData(item As Entity.Report.CheckItemEntity) As Object
			Return GetPropertyValue(item.Name, _report.Ice.Information)
		End Function
		Private Function GetIceModelData(item As Entity.Report.CheckItemEntity) As Object
			Dim model As Table.IceModel = _report.Ice.Models.GetEntity(item.UnitNo)
			If model Is Nothing Then
				Return Nothing
			Else
				Return GetPropertyValue(item.Name, model)
			End If
		End Function
		Private Function GetIceResultData(item As Entity.Report.CheckItemEntity) As Object
			Dim result As Table.IceResult = _report.Ice.Results.GetEntity(item.UnitNo, item.ItemNo)
			If result Is Nothing Then
				Return Nothing
			Else
				Return GetPropertyValue(item.Name, result)
			End If
		End Function

		Private Function GetCycleTextData(item As Entity.Report.CheckItemEntity) As Object
			' Returns the index itself as the title text only when an image exists at that
			' position. With one cycle image, Index 0 yields "0" and Index 1 yields an empty cell.
			If item.Name = "Title" AndAlso New List(Of Image)(CycleImages).Count > item.Index Then
				Return item.Index.ToString()
			End If
			Return Nothing
		End Function
		Private Function GetDisplayTextData(item As Entity.Report.CheckItemEntity) As Object
			If item.Name = "Title" AndAlso New List(Of Image)(DisplayImages).Count > item.Index Then
				Return item.Index.ToString()
			End If
			Return Nothing
		End Function

		Public Function GetImage(item As Entity.Report.CheckItemEntity) As Image
			' Only the two image item types map to pictures; any other type returns Nothing, so no
			' picture is placed.
			Static dic As New Dictionary(Of String, Common.Func(Of Entity.Report.CheckItemEntity, Image))()
			If dic.Count = 0 Then
				dic.Add("cycleimage", AddressOf GetCycleImage)
				dic.Add("displayimage", AddressOf GetDisplayImage)
			End If
			If dic.ContainsKey(item.Type.ToLower()) Then
				Return dic(item.Type.ToLower()).Invoke(item)
			Else
				Return Nothing
			End If
		End Function
		Private Function GetCycleImage(item As Entity.Report.CheckItemEntity) As Image
			If item.Name = "Image" Then
				' Positions follow the CycleImages order, so an item's Index addresses the same
				' image that its title getter counted.
				Dim images As New List(Of Image)(CycleImages)
				If images.Count > item.Index Then
					Return images(item.Index)
				End If
			End If
			Return Nothing
		End Function
		Private Function GetDisplayImage(item As Entity.Report.CheckItemEntity) As Image
			If item.Name = "Image" Then
				Dim images As New List(Of Image)(DisplayImages)
				If images.Count > item.Index Then
					Return images(item.Index)
				End If
			End If
			Return Nothing
		End Function

#Region "Access Value"

		''' <summary>
		''' 获取指定对象的指定属性的值
		''' </summary>
		''' <param name="name">属性名</param>
		''' <param name="obj">所属对象</param>
		Protected Function GetPropertyValue(name As String, obj As Object) As Object
			' Passes the name-based property lookup to the framework's reflection helper.
			Return VALRIVIA.Framework.Util.ReflectionUtils.GetPropertyValue(name, obj)
		End Function

		Protected Sub ManufactureParameter(key As String, ByRef value As String, subValue As List(Of String))
			ManufactureParameter(key, value, subValue, False)
		End Sub
		''' <summary>
		''' Applies the operation named by key to value in place, with subValue(0) as the operand.
		''' When reverse is set, the arithmetic cases undo themselves (add subtracts, mul divides)
		''' and the other cases leave value untouched. Numbers are parsed and written back as text
		''' by Double.Parse and CStr, which follow the current culture. An unknown key leaves value
		''' unchanged.
		''' </summary>
		Protected Sub ManufactureParameter(key As String, ByRef value As String, subValue As List(Of String), reverse As Boolean)
			Select Case key.ToLower()
				Case "add"
					If Not reverse Then
						value = CStr(Double.Parse(value) + Double.Parse(subValue(0)))
					Else
						value = CStr(Double.Parse(value) - Double.Parse(subValue(0)))
					End If
				Case "sub"
					If Not reverse Then
						value = CStr(Double.Parse(value) - Double.Parse(subValue(0)))
					Else
						value = CStr(Double.Parse(value) + Double.Parse(subValue(0)))
					End If
				Case "mul"
					If Not reverse Then
						value = CStr(Double.Parse(value) * Double.Parse(subValue(0)))
					Else
						value = CStr(Double.Parse(value) / Double.Parse(subValue(0)))
					End If
				Case "div"
					If Not reverse Then
						value = CStr(Double.Parse(value) / Double.Parse(subValue(0)))
					Else
						value = CStr(Double.Parse(value) * Double.Parse(subValue(0)))
					End If
				Case "format"
					If Not reverse Then
						Dim dt As DateTime
						' A value that parses as a date is formatted with subValue(0) as the date
						' pattern. Otherwise subValue(0) is used as a composite format, so "{0}
						' kW" turns 12 into "12 kW".
						If DateTime.TryParse(value, dt) Then
							value = DateTime.Parse(value).ToString(subValue(0))
						Else
							value = String.Format(subValue(0), value)
						End If
					End If
				Case "select"
					If Not reverse AndAlso Not String.IsNullOrEmpty(value) Then
						' The value is an index into the parameter list, so "2" picks subValue(2);
						' an empty value is left as it is.
						value = subValue(CInt(value))
					End If
				Case "length"
					' Truncates the text to the length given in subValue(0); shorter text is left
					' unchanged.
					If Not reverse AndAlso value.Length > Integer.Parse(subValue(0)) Then
						value = value.Substring(0, Integer.Parse(subValue(0)))
					End If
				Case "nullable"
					' Replaces the value with subValue(1) only when it equals subValue(0) exactly.
					If Not reverse AndAlso String.Equals(value, subValue(0)) Then
						value = subValue(1)
					End If
				Case "serial"
					If Not reverse Then
						' Treats the value as the binary form of a DateTime stored as a long, and
						' writes it as a long date string.
						value = DateTime.FromBinary(Long.Parse(value)).ToLongDateString()
					End If
			End Select
		End Sub

#End Region

	End Class
End Namespace
