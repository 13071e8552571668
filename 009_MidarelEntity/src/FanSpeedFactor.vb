''' <summary>
''' Holds optional rated and sensible factors for the high, medium and low fan speeds as six
''' Nullable(Of Double) values, with a value copy, memberwise equality and a matching XOR hash.
''' </summary>
Public Class FanSpeedFactor
    Implements IEquatable(Of FanSpeedFactor)

#Region "Properties"

    Public Property HighRated As Nullable(Of Double)
    Public Property HighSensible As Nullable(Of Double)
    Public Property MediumRated As Nullable(Of Double)
    Public Property MediumSensible As Nullable(Of Double)
    Public Property LowRated As Nullable(Of Double)
    Public Property LowSensible As Nullable(Of Double)

#End Region

    Public Function Clone() As FanSpeedFactor
        ' All six members are Nullable value types, so assigning them copies the values and the
        ' clone shares no state with the source.
        Return New FanSpeedFactor With {
        .HighRated = HighRated,
        .HighSensible = HighSensible,
        .MediumRated = MediumRated,
        .MediumSensible = MediumSensible,
        .LowRated = LowRated,
        .LowSensible = LowSensible
        }
    End Function


    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim other As FanSpeedFactor = TryCast(obj, FanSpeedFactor)
        ' TryCast yields Nothing for Nothing or another type, and the typed Equals then returns
        ' False.
        Return Equals(other)
    End Function

    Public Overloads Function Equals(ByVal other As FanSpeedFactor) As Boolean Implements IEquatable(Of FanSpeedFactor).Equals
        If other Is Nothing Then
            Return False
        End If
        ' Nullable.Equals treats two empty values as equal and an empty value as unequal to any
        ' number; AndAlso stops at the first difference.
        Return Me.HighRated.Equals(other.HighRated) AndAlso
            Me.HighSensible.Equals(other.HighSensible) AndAlso
            Me.MediumRated.Equals(other.MediumRated) AndAlso
            Me.MediumSensible.Equals(other.MediumSensible) AndAlso
            Me.LowRated.Equals(other.LowRated) AndAlso
            Me.LowSensible.Equals(other.LowSensible)
    End Function


    Public Overrides Function GetHashCode() As Integer
        ' An empty Nullable hashes to 0, so an instance with all six values empty hashes to 0.
        Return Me.HighRated.GetHashCode() Xor
            Me.HighSensible.GetHashCode() Xor
            Me.MediumRated.GetHashCode() Xor
            Me.MediumSensible.GetHashCode() Xor
            Me.LowRated.GetHashCode() Xor
            Me.LowSensible.GetHashCode()
    End Function


    ''' <summary>
    ''' Nothing equals only Nothing; otherwise the typed Equals decides, and &lt;&gt; negates the
    ''' result.
    ''' </summary>
    Public Shared Operator =(ByVal x As FanSpeedFactor, ByVal y As FanSpeedFactor) As Boolean
        If Object.ReferenceEquals(x, Nothing) Then
            Return Object.ReferenceEquals(y, Nothing)
        End If
        Return x.Equals(y)
    End Operator

    Public Shared Operator <>(ByVal x As FanSpeedFactor, ByVal y As FanSpeedFactor) As Boolean
        Return Not x = y
    End Operator

End Class
