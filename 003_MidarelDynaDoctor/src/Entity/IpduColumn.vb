Namespace Entity
    ''' <summary>
    ''' IPDU の列（項目名とビット数）を表します。
    ''' </summary>
    Public Class IpduColumn

        Public Sub New()
            Me.Name = String.Empty
            ' New columns start with an empty name and one bit, so an unset column still takes a
            ' single bit.
            Me.BitCount = 1
        End Sub

        Public Property Name As String
        ''' <summary>項目が占めるビット数</summary>
        Public Property BitCount As Integer
    End Class
End Namespace
