''' <summary>
''' Keeps a single alarm form: GetInstance returns the stored form and builds a new one only when
''' none exists yet or the stored one has been disposed.
''' </summary>
Public Class AlarmWindow

#Region " Singleton Instance "

    Private Shared _instance As AlarmWindow

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Protected, so other code obtains the form through GetInstance.
    ''' </summary>
    Protected Sub New()
        MyBase.New()

        '- (2009.02.10) MODI BEGIN - 
        InitializeComponent()
        '- (2009.02.10) MODI END > 
    End Sub

    '- (2009.02.10) ADD BEGIN - 
    Public Shared Function GetInstance() As AlarmWindow
        If (_instance Is Nothing OrElse _instance.IsDisposed) Then
            _instance = New AlarmWindow()
        End If
        Return _instance
    End Function
    '- (2009.02.10) ADD END > 
#End Region

#Region " Method / Function: Common "


    Protected Overrides Sub Initialize()
        MyBase.Initialize()

    End Sub

#End Region

End Class
