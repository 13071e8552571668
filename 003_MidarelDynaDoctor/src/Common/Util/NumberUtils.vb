' Numeric helpers for clamping Integer and Decimal values, swapping, counting bits, decomposing
' enum flags, converting fixed-point values and leniently parsing text as Integer. HasFrag builds
' on GetFlags, and the Integer routines rely on the arithmetic right shift of signed values to
' build masks without branches.
Imports System.Linq
Imports System.Collections.Generic
Imports System.Diagnostics
Imports VALRIVIA.Framework.Util

Namespace Common.Util
    ''' <summary>
    ''' 数値演算メソッドを収録するユーティリティクラスです。
    ''' </summary>
    Public Class NumberUtils
        ''' <summary>
        ''' 整数の値のクランプを処理するメソッドです。
        ''' </summary>
        ''' <param name="high">クランプする値の上限を指定します。</param>
        ''' <param name="low">クランプする値の下限を指定します。</param>
        ''' <param name="value">クランプする値を指定します。</param>
        ''' <returns>クランプ処理を行った値を返します。</returns>
        ''' <remarks>非分岐、CMOV 命令を使用します。</remarks>
        Public Shared Function Saturate(high As Integer, low As Integer, value As Integer) As Integer
            ' value >> 31 is -1 for negatives and 0 otherwise, so the first block gives max(value,
            ' low) and the second min(result, high). With high 10, low 0 and value 15: the first
            ' block keeps 15, then 15-10 = 5 is masked to 0, giving 10. When low > high the result
            ' is high.
            value -= low
            value = value And Not (value >> 31)
            value += low

            value -= high
            value = value And value >> 31
            value += high

            Return value
        End Function

        ''' <summary>
        ''' 小数点の値のクランプを処理するメソッドです。
        ''' </summary>
        ''' <param name="high">クランプする値の上限を指定します。</param>
        ''' <param name="low">クランプする値の下限を指定します。</param>
        ''' <param name="value">クランプする値を指定します。</param>
        ''' <returns>クランプ処理を行った値を返します。</returns>
        Public Shared Function Saturate(high As Decimal, low As Decimal, value As Decimal) As Decimal
            Dim result As Decimal = value
            ' The upper bound is applied before the lower one, so when low > high the result is
            ' low, which is the opposite of the Integer overload.
            If result > high Then
                result = high
            End If
            If result < low Then
                result = low
            End If
            Return result
        End Function

        ''' <summary>
        ''' 値の入れ替えの処理を行うメソッドです。
        ''' </summary>
        ''' <param name="left">入れ替える数値を指定します。</param>
        ''' <param name="right">入れ替える数値を指定します。</param>
        Public Shared Sub Swap(ByRef left As Integer, ByRef right As Integer)
            Dim value As Integer = left
            left = right
            right = value
        End Sub

        ''' <summary>
        ''' 指定した値の 1 の数を返します。
        ''' </summary>
        ''' <param name="value">1 の数を求める値を指定します。</param>
        ''' <returns></returns>
        Public Shared Function BitCount(value As Integer) As Integer
            ' Masking with &HFFFFFFFFL widens the value to Long as unsigned 32 bits, so right
            ' shifts bring in zeros even for negatives. The steps then sum bits in pairs, nibbles
            ' and bytes, then fold the word; for example, -1 gives 32 and &HB gives 3.
            Dim count As Long = (value And &HFFFFFFFFL) - (((value And &HFFFFFFFFL) >> 1) And &H55555555L)
            count = ((count >> 2) And &H33333333) + (count And &H33333333)
            count = ((count >> 4) + count) And &HF0F0F0F
            count += (count >> 8)
            count = ((count >> 16) + count) And &HFF
            Return CInt(count)
        End Function

        ''' <summary>
        ''' ビットフラグを分解した数値のリストを返します。
        ''' </summary>
        ''' <typeparam name="T">列挙型を指定します。</typeparam>
        ''' <param name="value">列挙体の値を指定します。</param>
        ''' <returns>値を分解したリストを返します。</returns>
        Public Shared Function GetFlags(Of T As Structure)(value As T) As IEnumerable(Of T)
            ' Convert.ToInt32 throws OverflowException for enum values outside the Integer range.
            Dim src As Integer = Convert.ToInt32(value)
            Dim flags As New List(Of T)
            For bit = 0 To 32 - 1
                Dim part As Integer = (src >> bit)
                ' part And -part isolates the lowest set bit, which equals 1 only when bit number
                ' "bit" of src is set; for example, 5 yields flags 1 and 4, and 0 yields an empty
                ' list.
                part = part And (-part) ' 2の補数: 全てのビットを反転して+1する
                If part = 1 Then flags.Add(DirectCast([Enum].ToObject(GetType(T), part << bit), T))
            Next
            Return flags
        End Function

        ''' <summary>
        ''' 指定した列挙体にビットフラグがセットされているかを返します。
        ''' </summary>
        ''' <typeparam name="T">列挙型を指定します。</typeparam>
        ''' <param name="value">検索する値を指定します。</param>
        ''' <param name="flag"></param>
        ''' <returns></returns>
        Public Shared Function HasFrag(Of T As Structure)(value As T, flag As T) As Boolean
            ' Only single-bit values can match, so passing a combined flag or zero as flag returns
            ' False.
            Dim list As New List(Of T)(GetFlags(Of T)(value))
            Return list.Contains(flag)
        End Function

        ''' <summary>
        ''' Conditional("DEBUG") removes calls to this method from builds where DEBUG is not
        ''' defined.
        ''' </summary>
        <Conditional("DEBUG")>
        Private Shared Sub ValidateStructureParameter(Of T As Structure)()
            If Not GetType(T).IsEnum Then
                Throw New ArgumentException("列挙型ではありません。")
            End If

            If Not System.Attribute.IsDefined(GetType(T), GetType(FlagsAttribute)) Then
                Throw New ArgumentException("FlagsAttribute 属性がありません。")
            End If
        End Sub


        Public Shared Function ToDoubleFromFixedPointNumber(value As Integer, decimalBits As Integer) As Double
            ' Divides by 2^decimalBits; for example, 384 with 8 fractional bits gives 1.5.
            Return value / Math.Pow(2, decimalBits)
        End Function

        Public Shared Function HexStringToIntegerWithValidString(value As String) As Integer
            Try
                Dim line As String = value.Trim()
                If line.StartsWith("&h", StringComparison.OrdinalIgnoreCase) OrElse _
                        line.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
                    ' Prefixed text goes to the framework hex parser as the original, untrimmed
                    ' value.
                    Return VALRIVIA.Framework.Util.NumberUtils.HexStringToInteger(value)
                End If
                Return Convert.ToInt32(line, 10)

            Catch ex As Exception
                Trace.WriteLine("*** " & ex.Message & " *** Value: " & value)
                ' A failed parse such as "1A" is traced and retried as hex, and exceptions from
                ' this retry reach the caller.
                Return VALRIVIA.Framework.Util.NumberUtils.HexStringToInteger(value)
            End Try
        End Function

    End Class
End Namespace
