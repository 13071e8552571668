' Holds six on/off jumper flags that callers read through typed read-only properties or by name
' through the IStatus methods GetValue and SetValue. Apart from Clear, which resets every flag to
' False, SetValue is the only way to change a flag. Names are matched case-insensitively against
' the fixed set J02, J03, J06, J07, J20 and J25.
Imports System.Globalization

Namespace Entity


    Public Class JumperStatus
        Implements IStatus

        ''' <summary>
        ''' Every flag starts False because the constructor assigns nothing, so a new instance reads
        ''' the same as one just cleared.
        ''' </summary>
        Private _j02 As Boolean
        Private _J03 As Boolean
        Private _j06 As Boolean
        Private _j07 As Boolean
        Private _j20 As Boolean
        Private _j25 As Boolean

        Public Sub New()

        End Sub

        Public ReadOnly Property J02 As Boolean
            Get
                Return _j02
            End Get
        End Property

        Public ReadOnly Property J03 As Boolean
            Get
                Return _J03
            End Get
        End Property

        Public ReadOnly Property J06 As Boolean
            Get
                Return _j06
            End Get
        End Property

        Public ReadOnly Property J07 As Boolean
            Get
                Return _j07
            End Get
        End Property

        Public ReadOnly Property J20 As Boolean
            Get
                Return _j20
            End Get
        End Property

        Public ReadOnly Property J25 As Boolean
            Get
                Return _j25
            End Get
        End Property

        Public Sub Clear() Implements IStatus.Clear
            _j02 = False
            _J03 = False
            _j06 = False
            _j07 = False
            _j20 = False
            _j25 = False
        End Sub

        ''' <summary>
        ''' The name is upper-cased with invariant rules, so "j06" and "J06" both match. A Nothing
        ''' name throws before the match. An unknown name returns Nothing rather than False, so
        ''' callers can tell the two cases apart.
        ''' </summary>
        Public Function GetValue(ByVal name As String) As Object Implements IStatus.GetValue
            Select Case name.ToUpperInvariant
                Case "J02"
                    Return _j02
                Case "J03"
                    Return _J03
                Case "J06"
                    Return _j06
                Case "J07"
                    Return _j07
                Case "J20"
                    Return _j20
                Case "J25"
                    Return _j25
                Case Else
                    Return Nothing
            End Select
        End Function

        Public Sub SetValue(ByVal name As String, ByVal value As Object) Implements IStatus.SetValue
            ' A flag becomes True only when the value converts to exactly 1: "1" or True give
            ' True, while 0, 2 or Nothing (converted to 0) give False. Conversion runs before the
            ' name is checked, so an unconvertible value throws even for an unknown name, which
            ' otherwise changes nothing.
            Dim v = Convert.ToInt32(value, CultureInfo.InvariantCulture) = 1
            Select Case name.ToUpperInvariant
                Case "J02"
                    _j02 = v
                Case "J03"
                    _J03 = v
                Case "J06"
                    _j06 = v
                Case "J07"
                    _j07 = v
                Case "J20"
                    _j20 = v
                Case "J25"
                    _j25 = v
            End Select
        End Sub

    End Class
End Namespace
