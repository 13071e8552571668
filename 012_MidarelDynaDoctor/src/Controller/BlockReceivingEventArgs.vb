' Event data carrying a block progress pair, the current block and the last block or count, fixed
' once in the constructor with no setters.
Namespace Controller

    ''' <summary>
    ''' 受信ブロック数を保持するイベント引数です。
    ''' </summary>
    Public Class BlockReceivingEventArgs
        Inherits EventArgs

        Private _currentBlock As Integer
        Private _lastBlock As Integer

        ''' <summary>
        ''' Callers differ: the EEPROM collector passes a zero-based block and the final index 31,
        ''' the product collector a collected count and a maximum frame count.
        ''' </summary>
        Public Sub New(ByVal currentBlock As Integer, ByVal lastBlock As Integer)
            _currentBlock = currentBlock
            _lastBlock = lastBlock
        End Sub

        ''' <summary>
        ''' 現在のブロック番号
        ''' </summary>
        Public ReadOnly Property CurrentBlock As Integer
            Get
                Return _currentBlock
            End Get
        End Property

        ''' <summary>
        ''' 総ブロック数
        ''' </summary>
        Public ReadOnly Property LastBlock As Integer
            Get
                Return _lastBlock
            End Get
        End Property

    End Class

End Namespace
