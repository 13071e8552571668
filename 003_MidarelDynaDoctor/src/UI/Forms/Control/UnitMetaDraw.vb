' Drawing control built on MetaDraw that adds a nested update counter, design-size properties and
' a zoom value kept in step with the base ZoomFactor. BeginUpdate and EndUpdate switch Redraw off
' and back on, and Busy reports whether any BeginUpdate is still open. Setting DesignWidth or
' DesignHeight resizes the base picture and then reapplies the current zoom. A zoom of 0 asks the
' base control for a fitting factor, limited by ZoomMinimum and ZoomMaximum.
Imports System.ComponentModel
Imports BTIS.MetaDraw

Namespace UI.Forms.Control
    ''' <summary>
    ''' 機器描画コントロール
    ''' </summary>
    <LicenseProvider(GetType(LicenseProvider))> _
    Public Class UnitMetaDraw
        Inherits BTIS.MetaDraw.MetaDraw

        Private _busyCount As Integer               ' 更新中カウンタ

        ''' <summary>
        ''' 更新中フラグを取得します。
        ''' </summary>
        ''' <returns>更新中フラグ</returns>
        Public ReadOnly Property Busy() As Boolean
            Get
                ' True while any BeginUpdate has not yet been matched by an EndUpdate.
                Return _busyCount > 0
            End Get
        End Property

        ''' <summary>
        ''' デザイン書式の高さを取得または設定します。
        ''' </summary>
        ''' <value>設定する高さ</value>
        ''' <returns>デザインの高さ</returns>
        Public Property DesignHeight() As Single
            Get
                Return OrigHeight
            End Get
            Set(ByVal value As Single)
                ' Height is kept at least 1. PicHeight gets the value rounded by Convert.ToInt32,
                ' which rounds halves to even, so 2.5 becomes 2. Reassigning Zoom then rescales
                ' for the new size. Any exception from the base control is swallowed, which leaves
                ' whatever was set before it.
                Try
                    value = Math.Max(value, 1)
                    OrigHeight = value
                    PicYSize = OrigHeight
                    PicHeight = Convert.ToInt32(OrigHeight)
                    Zoom = _zoom
                Catch
                End Try
            End Set
        End Property

        ''' <summary>
        ''' デザイン書式の幅を取得または設定します。
        ''' </summary>
        ''' <value>設定する幅</value>
        ''' <returns>デザインの幅</returns>
        Public Property DesignWidth() As Single
            Get
                Return OrigWidth
            End Get
            Set(ByVal value As Single)
                ' Same steps as DesignHeight, applied to the horizontal size.
                Try
                    value = Math.Max(value, 1)
                    OrigWidth = value
                    PicXSize = OrigWidth
                    PicWidth = Convert.ToInt32(OrigWidth)
                    Zoom = _zoom
                Catch
                End Try
            End Set
        End Property

        ''' <summary>
        ''' データ表示部分の高さを取得します。
        ''' </summary>
        ''' <returns>データ表示部分の高さ</returns>
        <Browsable(False)> _
        Public ReadOnly Property ObjHeight() As Integer
            Get
                Return (ObjBottom - ObjTop)
            End Get
        End Property

        ''' <summary>
        ''' データ表示部分の幅を取得します。
        ''' </summary>
        ''' <returns>データ表示部分の幅</returns>
        <Browsable(False)> _
        Public ReadOnly Property ObjWidth() As Integer
            Get
                Return (ObjRight - ObjLeft)
            End Get
        End Property

        Private _zoom As Single

        Public Property Zoom As Single
            Get
                Return _zoom
            End Get
            Set(ByVal value As Single)
                ' Values below 0 or above 100 are ignored without error. A nonzero value is used
                ' as given and is not limited by ZoomMinimum or ZoomMaximum.
                If value < 0 Or value > 100 Then
                    Return
                End If

                ' Zero switches the base AutoScale to mode 2 and back to 0, then reads the factor
                ' this leaves, cut to two decimals: 1.237 gives Fix(123.7) / 100 = 1.23. The
                ' minimum is applied before the maximum, so the maximum wins when the two overlap.
                If value = 0 Then
                    MyBase.AutoScale = CType(2, BTIS.MetaDraw.AutoScaleMode)
                    MyBase.AutoScale = CType(0, BTIS.MetaDraw.AutoScaleMode)
                    _zoom = Fix(ZoomFactor * 100) / 100
                    If _zoom < _zoomMinimum Then _zoom = _zoomMinimum
                    If _zoom > _zoomMaximum Then _zoom = _zoomMaximum
                Else
                    _zoom = value
                End If
                ZoomFactor = _zoom

            End Set
        End Property

        <Browsable(False)> _
        Private Shadows Property ZoomFactor() As Single
            Get
                Return MyBase.ZoomFactor
            End Get
            Set(ByVal value As Single)
                MyBase.ZoomFactor = value
            End Set
        End Property


        Private _zoomMinimum As Single

        Public Property ZoomMinimum As Single
            Get
                Return _zoomMinimum
            End Get
            Set(value As Single)
                _zoomMinimum = value
            End Set
        End Property

        Private _zoomMaximum As Single

        Public Property ZoomMaximum As Single
            Get
                Return _zoomMaximum
            End Get
            Set(value As Single)
                _zoomMaximum = value
            End Set
        End Property

        Public Sub New()
            ' The stored zoom starts from the base control's current ZoomFactor.
            _zoom = ZoomFactor
        End Sub

        ''' <summary>
        ''' 描画中状態にします。
        ''' </summary>
        Public Sub BeginUpdate()
            ' Each BeginUpdate must be paired with one EndUpdate. Redraw comes back on only when
            ' the outermost EndUpdate is reached.
            Redraw = False
            _busyCount += 1
        End Sub

        ''' <summary>
        ''' 描画中状態を終了します。
        ''' </summary>
        Public Sub EndUpdate()
            _busyCount -= 1
            If _busyCount <= 0 Then
                Redraw = True
            End If
        End Sub

    End Class
End Namespace
