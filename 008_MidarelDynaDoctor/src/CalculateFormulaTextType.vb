''' <summary>
''' CalculateFormulaTextType
''' </summary>
''' <remarks>
''' CalculateFormulaTextType Enum
''' - 計算式の各ラベルを識別するtype
''' </remarks>
''' <history>
'''     2013/03/26 チャージ計算条件追加(型名修正)
'''     2012/03/04 値追加
'''     2012/02/21 初版
''' </history>
Public Enum CalculateFormulaTextType
    ''' <summary>
    ''' Later members count on implicitly: ChargeAmountLeftSideLabel 1, A 2, B 3, C 4, D 5.
    ''' Inserting a member shifts every value after it.
    ''' </summary>
    None = 0

    ''' <summary>
    ''' チャージ量左辺ラベル
    ''' </summary>
    ''' <remarks></remarks>
    ChargeAmountLeftSideLabel

    ''' <summary>
    ''' 追加チャージ量A計算式
    ''' </summary>
    ''' <remarks></remarks>
    AdditionalChargeAmountAPartLabel

    ''' <summary>
    ''' 追加チャージ量B計算式
    ''' </summary>
    ''' <remarks></remarks>
    AdditionalChargeAmountBPartLabel

    ''' <summary>
    ''' 追加チャージ量C計算式
    ''' </summary>
    ''' <remarks></remarks>
    AdditionalChargeAmountCPartLabel

    ''' <summary>
    ''' 追加チャージ量D計算式
    ''' </summary>
    ''' <remarks></remarks>
    AdditionalChargeAmountDPartLabel

    ''' <summary>
    ''' Names the program uses for the same labels.
    ''' </summary>
    ChargeAmount1 = ChargeAmountLeftSideLabel
    ChargeAmount2 = AdditionalChargeAmountAPartLabel
    ChargeAmount3 = AdditionalChargeAmountBPartLabel
    ChargeAmount4 = AdditionalChargeAmountCPartLabel
    ChargeAmount5 = AdditionalChargeAmountDPartLabel
End Enum
