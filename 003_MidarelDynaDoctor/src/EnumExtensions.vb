''' <summary>
''' Int32 conversion and bit tests for enums; HasFlag is true when all of value's bits are set in
''' target.
''' </summary>
Public Module EnumExtensions
    <Runtime.CompilerServices.Extension()> _
    Public Function ToInt(target As [Enum]) As Integer
        Return Convert.ToInt32(target)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function [HasFlag](target As [Enum], value As [Enum]) As Boolean
        Return (ToInt(target) And ToInt(value)) = ToInt(value)
    End Function
End Module
