Imports System.ComponentModel
Imports VALRIVIA.Framework

Public Class FrameOptionEntity
    Inherits AbstractEntity

    ''' <summary>
    ''' 枠名を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	<DefaultValue("")> _
	Public Property DrawingFrameName() As String

    ''' <summary>
    ''' 物件名を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	<DefaultValue("")> _
	Public Property DrawingPropertyName() As String

    ''' <summary>
    ''' 図面名を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	<DefaultValue("")> _
	Public Property DrawingName() As String

    ''' <summary>
    ''' 図面日付を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	Public Property DrawingDate() As Date

    ''' <summary>
    ''' 図番を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	<DefaultValue("")> _
	Public Property DrawingNo() As String

    ''' <summary>
    ''' Dxfバージョンを取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	Public Property DxfFormat() As DxfFormats

    ''' <summary>
    ''' 電気工事区分表示を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	<DefaultValue(False)> _
	Public Property ElectricalProtectionCheck() As Boolean

    <DefaultValue(True)> _
    Public Property ActualSizeCheck() As Boolean

    Public Property ShieldWireDrawingCheck() As Nullable(Of Boolean)

    ''' <summary>
    ''' インスタンスを生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' DefaultValue attributes assign nothing; the constructor sets the values they describe,
        ' and the two must agree.
        ActualSizeCheck = True
        ' Nothing is a third state beside True and False.
        ShieldWireDrawingCheck = Nothing
        ' These are the backing fields of the auto-properties, so writing them sets the same
        ' values as the properties.
        Me._drawingFrameName = String.Empty
        Me._drawingPropertyName = String.Empty
        Me._drawingName = String.Empty
        ' Each new instance takes the clock time at its creation.
        Me._drawingDate = Date.Now
        Me._drawingNo = String.Empty
        Me._dxfFormat = DxfFormats.Version14
        Me._electricalProtectionCheck = False
    End Sub

#Region "Methods"

    ''' <summary>
    ''' インスタンスを複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As FrameOptionEntity
        ' Relies on the base ShallowClone; the strings, date and flags declared here cannot be
        ' changed through a shared reference.
        Return MyBase.ShallowClone
    End Function

#End Region

End Class
