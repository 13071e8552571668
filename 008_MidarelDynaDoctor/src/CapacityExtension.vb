''' <summary>
''' Bit flags that combine: SavingRefrigerant Or ExtensionPower gives 5.
''' </summary>
<Flags()> Public Enum CapacityExtension
    None = 0
    SavingRefrigerant = 1
    Serial2Fan = 2
    ExtensionPower = 4
End Enum
