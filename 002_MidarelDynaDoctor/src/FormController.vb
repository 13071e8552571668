''' <summary>
''' Treats a list of forms as one window: callers fill FormCollection, and the group's text,
''' visibility, activation, showing and closing are derived from or applied across its members.
''' MdiParent and Parameter are only stored and returned.
''' </summary>
Public Class FormController
    Private _formCollection As New List(Of Form)()
    Private _mdiParent As Form
    Private _owner As Form
    Private _parameter As Midarel.DynaDoctor.Entity.Parameter
    Public Sub New()
    End Sub
    Public ReadOnly Property FormCollection() As List(Of Form)
        Get
            Return _formCollection
        End Get
    End Property
    Public Property MdiParent() As Form
        Get
            Return _mdiParent
        End Get
        Set(ByVal value As Form)
            _mdiParent = value
        End Set
    End Property
    Public Property Owner() As Form
        Get
            Return _owner
        End Get
        Set(ByVal value As Form)
            _owner = value
        End Set
    End Property
    Public Property Parameter As Midarel.DynaDoctor.Entity.Parameter
        Get
            Return _parameter
        End Get
        Set(ByVal value As Midarel.DynaDoctor.Entity.Parameter)
            _parameter = value
        End Set
    End Property
    Public ReadOnly Property Text() As String
        Get
            ' With no forms the text is an empty string; otherwise only the first form's caption
            ' is reported.
            If _formCollection.Count < 1 Then
                Return String.Empty
            Else
                Return _formCollection(0).Text
            End If
        End Get
    End Property
    Public ReadOnly Property Visible() As Boolean
        Get
            Dim v As Boolean = False
            ' ORs every form's flag, so the group is visible if any one form is, and False when
            ' the list is empty.
            For Each form As Form In _formCollection
                v = v Or form.Visible
            Next form
            Return v
        End Get
    End Property
    Public Sub Activate()
        For Each form As Form In _formCollection
            form.Activate()
        Next form
    End Sub
    Public Overridable Sub Close()
        ' Walks down from the last index; resetting the counter to the current Count makes Next
        ' land on the new last index, so with three forms, if closing index 2 drops it from the
        ' list, the next pass closes index 1.
        For formNum As Integer = _formCollection.Count - 1 To 0 Step -1
            _formCollection(formNum).Close()
            ' 参数传递在窗体关闭后改变，使得前一次循环传入的参数错误
            ' 如果一定要调用Form.Close，则必须使用下面指令重新定位计数器
            formNum = _formCollection.Count
        Next formNum
    End Sub
    Public Overridable Sub Show()
        For Each form As Form In _formCollection
            form.Show(Owner)
        Next form
    End Sub
End Class
