Namespace Entity
    ''' <summary>
    ''' チェックコード一件（内容と IPDU）を表します。
    ''' </summary>
    Public Class CheckCodeEntity

        ''' <summary>
        ''' Every string starts empty and Ipdu gets a new IpduData, so a new or deserialized record
        ''' has no Nothing member until a caller sets one.
        ''' </summary>
        Public Sub New()
            Me.Code = String.Empty
            Me.Name = String.Empty
            Me.DetectedDevice = String.Empty
            Me.DeterminingMethod = String.Empty
            Me.CheckContents = String.Empty
            Me.Ipdu = New IpduData
        End Sub

        ''' <summary>チェックコード</summary>
        Public Property Code As String
        ''' <summary>操作要素</summary>
        Public Property Name As String
        ''' <summary>検出個所</summary>
        Public Property DetectedDevice As String
        ''' <summary>判定方法</summary>
        Public Property DeterminingMethod As String
        ''' <summary>確認内容</summary>
        Public Property CheckContents As String
        ''' <summary>
        ''' Unlike the collection holders, this property has a setter, so a caller or the serializer
        ''' can replace the whole IpduData.
        ''' </summary>
        Public Property Ipdu As IpduData
    End Class
End Namespace
