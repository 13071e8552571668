Imports VALRIVIA.Framework

''' <summary>
''' 空調条件のうち、高度に関する条件を保持するクラスです。
''' </summary>
''' <remarks></remarks>
Public Class AltitudeCondition
    Inherits AbstractEntity
    Implements IEquatable(Of AltitudeCondition)

#Region "Methods"

    ''' <summary>
    ''' インスタンスを複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As AltitudeCondition
        Return MyBase.ShallowClone
    End Function

#End Region

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Return Me.Equals(TryCast(obj, AltitudeCondition))
    End Function

    Public Overloads Function Equals(ByVal other As AltitudeCondition) As Boolean Implements IEquatable(Of AltitudeCondition).Equals
        ' Holds no values of its own yet, so any other instance is equal.
        Return other IsNot Nothing
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return 31
    End Function

End Class
