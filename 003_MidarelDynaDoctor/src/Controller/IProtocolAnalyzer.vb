Imports Midarel.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Common.Util.ConvertUtils
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Manager

Namespace Controller
    ''' <summary>
    ''' 受信データを指示項目の値に解析するクラスの規約です。
    ''' </summary>
    Public Interface IProtocolAnalyzer

        ''' <summary>
        ''' 解析元のデータ領域を取得または設定します。
        ''' </summary>
        Property DrawingBuffer As DrawingBuffer

        ''' <summary>
        ''' コードを表示文字列に変換する辞書を取得または設定します。
        ''' </summary>
        Property KeyValueManager As KeyValueManager

        ''' <summary>
        ''' These are the target units. In ProtocolAnalyzer, the pressure, temperature, capacity and
        ''' weight steps convert values into these units, and the matching UnitString properties
        ''' give their labels.
        ''' </summary>
        Property PressureUnit As PressureUnits
        Property TemperatureUnit As TemperatureUnits
        ''' <summary>
        ''' CapacityUnit is typed PowerUnits and WeightUnit is typed GravityUnits. ProtocolAnalyzer
        ''' labels any capacity unit it does not name with an empty string, and any weight unit
        ''' other than American as kg.
        ''' </summary>
        Property CapacityUnit As PowerUnits
        Property WeightUnit As GravityUnits

        ''' <summary>
        ''' 複数バイト値のバイト順を取得します。
        ''' </summary>
        ReadOnly Property Endian As Endian

        ''' <summary>
        ''' バイト順が変わったときに発生します。
        ''' </summary>
        Event EndianChanged(ByVal sender As Object, ByVal e As Endian)

        ''' <summary>
        ''' 指示項目のアドレス、種別、補助パラメータから値を解析します。
        ''' </summary>
        ''' <param name="address">カンマ区切りのアドレス範囲(16 進数)</param>
        ''' <param name="type">種別(コマンド名)</param>
        ''' <param name="subParameter">補助パラメータ(カンマ区切りの文字列または文字列の並び)</param>
        ''' <returns>アドレス範囲ごとの値(範囲が無いときは 1 要素)。空の配列は返しません。</returns>
        Function Analyze(ByVal address As String, ByVal type As String, Optional ByVal subParameter As Object = Nothing) As Object()

    End Interface
End Namespace
