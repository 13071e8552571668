' Holds the live status of one indoor unit, numbered at construction, and lets callers read and
' write it by property name. GetValue and SetValue map a case-insensitive name onto the backing
' fields. SetValue strips the "temperature" prefix from names that start with it and hands them to
' a TemperatureStatus object that lives as long as the entity. Of the shown setters, only Connect
' raises a change notification, and only when its value actually changes. Clear resets every field
' except the number, so the same instance can be reused for the next reading.
Imports VALRIVIA.Framework


Namespace Entity

    ''' <summary>室内机状态实体类</summary>
    Public Class IndoorStatusEntity
        Inherits AbstractEntity
        Implements IStatus

#Region "字段定义"
        ''' <summary>
        ''' Fixed at construction and exposed read-only; Clear leaves it untouched.
        ''' </summary>
        Private _no As Integer
        Private _connect As Boolean
        ''' <summary>
        ''' Created once and never replaced; Clear and temperature-prefixed SetValue calls both work
        ''' on this same instance.
        ''' </summary>
        Private _tempreture As TemperatureStatus = New TemperatureStatus()

#End Region
#Region "属性定义"
        ''' <summary>序号</summary>
        Public ReadOnly Property No As Integer
            Get
                Return _no
            End Get
        End Property

        ''' <summary>室内机模组的类型</summary>
        ''' <remarks>模组的类型与模组的功能有关, 比如只有制冷与有制冷与制热功能的模组型号是不相同的</remarks>
        Public Property Type As Integer

        ''' <summary>系统是否连接</summary>
        Public Property Connect As Boolean
            Get
                Return _connect
            End Get
            Set(value As Boolean)
                ' Comparing first means writing the same state again raises no notification.
                If _connect <> value Then
                    _connect = value
                    NotifyPropertyChanged("Connect")
                End If
            End Set
        End Property

        '''<summary>匹数</summary>
        Public Property Horsepower As Double

        '''<summary>容量百分比</summary>
        Public Property Capacity As Double
        '''<summary>所需百分比</summary>
        Public Property Required As Double
        Public ReadOnly Property RequiredCapacity As Double
            Get
                ' Computed on each read, so changes from SetValue or Clear show at once; for
                ' example, Capacity 80 and Required 50 give 80 * 50 / 100 = 40.
                Return Me.Capacity * Me.Required / 100.0
            End Get
        End Property
        '''<summary>运行模式, 仅用于GVWG不同型号切换</summary>
        Public Property OperationMode As String = String.Empty
        ''' <summary>
        ''' 運転状態（Drive の値）
        ''' </summary>
        Public Enum DriveType
            [Stop] = 0
            Run = 1
        End Enum
        ''' <summary>驱动, 0-DPV驱动; 1-DIGITAL驱动</summary>
        Public Property Drive As Integer
        ''' <summary>PMV角度, 0.1或者0.2的倍数, DIGITAL驱动才使用</summary>
        Public Property PmvAngle As Double


        '''<summary>室温状态</summary>
        Public ReadOnly Property Temperature As TemperatureStatus
            Get
                Return _tempreture
            End Get
        End Property
#End Region

        Public Sub New(no As Integer)
            _no = no
        End Sub

#Region "Methods"

        ''' <summary>清空</summary>
        Public Sub Clear() Implements IStatus.Clear
            ' Writes the backing fields directly, so clearing a True Connect raises no change
            ' notification.
            _Type = 0
            _connect = False
            _Horsepower = 0
            _Capacity = 0
            _Required = 0
            _OperationMode = String.Empty
            _Drive = 0
            _PmvAngle = 0
            _tempreture.Clear()
        End Sub

        ''' <summary>获取指定属性或字段的值</summary>
        Public Function GetValue(name As String) As Object Implements IStatus.GetValue
            ' Matching is case-insensitive, so "Horsepower" and "HORSEPOWER" reach the same case;
            ' name must not be Nothing. Names not listed return Nothing.
            Select Case name.ToLower()
                Case "connect" : Return _connect
                Case "type" : Return _Type
                Case "operationmode" : Return _OperationMode
                Case "horsepower" : Return _Horsepower
                Case "capacity" : Return _Capacity
                Case "required" : Return _Required
                Case "drive" : Return Drive
                Case "pmvangle" : Return PmvAngle
            End Select
            Return Nothing
        End Function

        ''' <summary>设置指定属性或字段的值</summary>
        Public Sub SetValue(name As String, value As Object) Implements IStatus.SetValue

            Select Case name.ToLower()
                ' Any value that converts to a nonzero integer means connected: 1 or "1" gives
                ' True and 0 gives False. It goes through the property so that a change is
                ' notified.
                Case "connect" : Connect = Convert.ToInt32(value) <> 0
                Case "type" : _Type = Convert.ToInt32(value)
                Case "operationmode" : _OperationMode = Convert.ToString(value)
                Case "horsepower" : _Horsepower = Convert.ToDouble(value)
                ' When the text does not parse, Double.TryParse leaves 0, so "abc" stores 0
                ' instead of throwing; the Convert-based cases throw on such input.
                Case "capacity" : Double.TryParse(value.ToString(), _Capacity)
                Case "required" : If Not Double.TryParse(value.ToString(), _Required) Then _Required = 0
                Case "drive" : Drive = Convert.ToInt32(value)
                Case "pmvangle" : PmvAngle = Convert.ToDouble(value)
                Case Else
                    ' For example, "TemperatureIndoor" passes "Indoor", with its original case, to
                    ' the TemperatureStatus; any other unknown name is ignored.
                    If name.ToLower().StartsWith("temperature") Then
                        Temperature.SetValue(name.Substring("temperature".Length), value)
                    End If
            End Select
        End Sub

#End Region


    End Class

End Namespace
