Namespace Calculater
	''' <summary>
	''' AbstractCalculater
	''' </summary>
	Public MustInherit Class AbstractCalculater

#Region " Attributes "
		''' <summary>
		''' 系统类型
		''' </summary>
		Private _systemType As Integer

		''' <summary>
		''' 系统状态
		''' </summary>
		Private _unitStatus As Entity.UnitStatusEntity
#End Region

#Region " Constructor "
		''' <summary>
		''' Initialize a new instance of AbstractCalculater
		''' </summary>
		Public Sub New(ByVal systemType As Integer, ByVal unitStatus As Entity.UnitStatusEntity)
			' The system type is fixed for the life of the instance. Only the unit status can be
			' replaced later.
			_systemType = systemType

			' This goes through SetUnitStatus, so construction and later reuse by derived
			' singletons share one assignment path.
			SetUnitStatus(unitStatus)
		End Sub
#End Region

#Region " Properties "
		''' <summary>
		''' 系统类型
		''' </summary>
		Public ReadOnly Property SystemType As Integer
			Get
				Return _systemType
			End Get
		End Property

		''' <summary>
		''' 获取系统状态
		''' </summary>
		Public ReadOnly Property UnitStatus As Entity.UnitStatusEntity
			Get
				Return _unitStatus
			End Get
		End Property
#End Region

#Region " Methods "
		''' <summary>
		''' 设置系统状态
		''' </summary>
		Protected Sub SetUnitStatus(ByVal unitStatus As Entity.UnitStatusEntity)
			_unitStatus = unitStatus
		End Sub
#End Region

	End Class
End Namespace
