' Computes one byte per template item from a unit's manually set values. Create picks a builder by
' the template item's Type string. Each builder looks up TransferUnitItems by the key names listed
' in the template item, treating items whose UseManual is unchecked as absent. It then scales,
' copies or packs their values. Several builders pack two 4-bit fields into one byte, high nibble
' first with the low nibble added afterwards. A missing unit, an unknown Type or a missing item
' yields 0, while results that don't fit a byte make Convert.ToByte throw.
Imports Midarel.DynaDoctor.Entity
Imports VALRIVIA.Framework.Util

Namespace Controller

    Public Class TransferFieldEngine
        ''' <summary>
        ''' A Nothing unitData and a Type matching no case both return 0, so callers cannot tell
        ''' them apart from a field whose value is 0.
        ''' </summary>
        Public Shared Function Create(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte
            If unitData Is Nothing Then
                Return 0
            End If
            Select Case item.Type
                Case "IndoorUnit"
                    Return CreateIndoorUnitField(item, unitData)
                Case "TargetAndFan"
                    Return CreateTargetAndFanField(item, unitData)
                Case "IndoorPMV"
                    Return CreateIndoorPmvField(item, unitData)
                Case "Comp"
                    Return CreateCompressorField(item, unitData)
                Case "FanSpeed"
                    Return CreateFanSpeedField(item, unitData)
                Case "ToByte"
                    Return CreateToByteField(item, unitData)
                Case "OutdoorPMV"
                    Return CreateOutdoorPmvField(item, unitData)
                Case "OnOff"
                    Return CreateOnOffField(item, unitData)
                Case "CurrentRel"
                    Return CreateCurrentReleaseField(item, unitData)
            End Select

            Return 0
        End Function

        ''' <summary>
        ''' Packs a status flag into the high nibble and the manual ID into the low nibble. The flag
        ''' starts as Parameters(0) and is cleared when a required item is missing: the ID item and
        ''' the item chosen by the online value (1 picks Keys(2), 2 picks Keys(3)) when a choice is
        ''' made, and the Keys(4) item always. Example: Parameters(0) "1", all items present and ID
        ''' 5 give &amp;H15 = 21.
        ''' </summary>
        Private Shared Function CreateIndoorUnitField(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte
            Dim temp As Byte = 0


            'I.重缓排序（4位）
            'A.	手动设置室内机是否在线：主Key1，键Key1，是否有机=在线；否则不在线--4位=0
            'B.	手动设置室内机ID，主Key1，键Key2
            'C.	手动设置室内机控制器连接：主Key1，键Key4，串口，则值3；子卡，4；连接信息则值=0，
            'D.	否则直接拨码，默认自动
            '   前四位是信号灯，后四位是地址
            Dim onlineKey = item.Keys(0)
            Dim onlineItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = onlineKey And d.UseManual.IsChecked)
            Dim idKey = item.Keys(1)
            Dim IDItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = idKey And d.UseManual.IsChecked)

            ' Without a checked online item the high nibble stays 0, but the ID is still added
            ' below.
            If onlineItem IsNot Nothing Then
                Dim isHardwareOnline = Byte.Parse(item.Parameters(0), Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture)
                Dim selectedKey = ""
                ' Online values other than 1 or 2 leave selectedKey empty, skipping the ID and
                ' selected-item checks but not the Keys(4) check.
                Select Case Convert.ToInt32(onlineItem.Values(0))
                    Case 1
                        selectedKey = item.Keys(2)
                    Case 2
                        selectedKey = item.Keys(3)
                End Select
                If Not String.IsNullOrEmpty(selectedKey) Then
                    If IDItem Is Nothing Then
                        isHardwareOnline = 0
                    End If

                    If isHardwareOnline Then
                        Dim serialItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = selectedKey And d.UseManual.IsChecked)
                        If serialItem Is Nothing Then
                            isHardwareOnline = 0
                        End If
                    End If
                End If
                If isHardwareOnline Then
                    Dim connectTypeKey = item.Keys(4)
                    Dim connectTypeItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = connectTypeKey And d.UseManual.IsChecked)

                    If connectTypeItem Is Nothing Then
                        isHardwareOnline = 0
                    End If
                End If

                temp = isHardwareOnline
                ' Byte shifts discard bits moved past bit 7, so a parameter above 15 loses its
                ' upper bits here.
                temp <<= 4

            End If

            If IDItem IsNot Nothing Then
                ' The ID is added, not masked, so an ID above 15 carries into the flag nibble.
                temp += Convert.ToByte(IDItem.Values(0))
            End If


            Return temp
        End Function
        ''' <summary>
        ''' The high nibble comes from the item chosen by the Keys(0) value (1 picks Keys(1), 2
        ''' picks Keys(2), anything else leaves it 0). The low nibble is the Keys(3) value, added
        ''' regardless. Example: selector 1, Keys(1) value 3 and Keys(3) value 2 give &amp;H32 = 50.
        ''' </summary>
        Private Shared Function CreateTargetAndFanField(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte
            Dim temp As Byte = 0
            '2.目标风速合成，高4位裸数据，低4位拨码缓排序
            '手动设置风速，主Key2，
            '	    值0=自动，1=静音，2=室内机运行状态；否则=0；
            '		如果值非0，不找下级
            '	    TargetSpeed
            '	值1 1XXXX  Key160，直接拷贝手动值，	手动值=1，设备控制请求——静音
            '	值0 2XXXX  Key126，手动值=0，实际状态——设备控制变频风扇模式
            '  值2  +1     Key181，手动值=2 手动自动选择：条件支持：，
            '	+16进 0 3XXXX  根据+1的值 +0增加16进制串口值，	Key190快速比例

            Dim targetSpeedKey = item.Keys(0)
            Dim targetSpeedItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = targetSpeedKey And d.UseManual.IsChecked)
            If targetSpeedItem IsNot Nothing Then
                Dim type As Byte = Convert.ToByte(targetSpeedItem.Values(0))
                Dim key As String = ""
                Select Case Convert.ToInt32(type)
                    Case 1
                        key = item.Keys(1)


                    Case 2
                        key = item.Keys(2)

                End Select


                If Not String.IsNullOrEmpty(key) Then
                    Dim targetSpeedHighItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = key And d.UseManual.IsChecked)
                    If targetSpeedHighItem IsNot Nothing Then
                        temp = Convert.ToByte(targetSpeedHighItem.Values(0))
                        temp <<= 4
                    End If
                End If


            End If
            Dim targetSpeedLowKey = item.Keys(3)
            Dim targetSpeedLowItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = targetSpeedLowKey And d.UseManual.IsChecked)
            If targetSpeedLowItem IsNot Nothing Then
                temp += Convert.ToByte(targetSpeedLowItem.Values(0))
            End If

            Return temp
        End Function

        ''' <summary>
        ''' Divides the Keys(0) value by 6 and adds 1 before NumberUtils.RoundDown to 0 digits, so
        ''' 13 gives about 3.17 before rounding. Return Nothing in a Byte function yields 0.
        ''' </summary>
        Private Shared Function CreateIndoorPmvField(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte
            '1.室内Pmv偏差缓排序6倍
            Dim key = item.Keys(0)

            Dim targetItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = key And d.UseManual.IsChecked)
            If targetItem IsNot Nothing Then
                Return Convert.ToByte(NumberUtils.RoundDown(Convert.ToInt32(targetItem.Values(0)) / 6 + 1, 0))
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Scales the Keys(0) value by 1/0.6 before RoundDown, so 6 gives about 10. A missing item
        ''' returns 0.
        ''' </summary>
        Private Shared Function CreateCompressorField(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte

            '5.室内机压机缓排序0.6倍
            Dim key = item.Keys(0)

            Dim targetItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = key And d.UseManual.IsChecked)
            If targetItem IsNot Nothing Then
                Return Convert.ToByte(NumberUtils.RoundDown(Convert.ToDouble(targetItem.Values(0)) / 0.6, 0))

            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Returns by the first non-Nothing slot. Values(0) gives 1. Values(1) gates Values(2)
        ''' divided by 10 before RoundDown. Values(3) gates Values(4) plus &amp;HC0 (192), so a
        ''' Values(4) of 5 yields 197 and anything above 63 makes Convert.ToByte throw.
        ''' </summary>
        Private Shared Function CreateFanSpeedField(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte
            '11.电子膨胀阀风扇档位：打开，10；步数，3+1；速度，-8+200
            Dim key = item.Keys(0)

            Dim targetItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = key And d.UseManual.IsChecked)
            If targetItem IsNot Nothing Then
                If targetItem.Values(0) IsNot Nothing Then
                    Return 1
                ElseIf targetItem.Values(1) IsNot Nothing Then
                    Return Convert.ToByte(NumberUtils.RoundDown(Convert.ToDouble(targetItem.Values(2)) / 10, 0))
                ElseIf targetItem.Values(3) IsNot Nothing Then
                    Return Convert.ToByte(Convert.ToInt32(targetItem.Values(4)) + &HC0)
                End If
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Copies the Keys(0) value through Int32 into a byte; values outside 0 to 255 make
        ''' Convert.ToByte throw.
        ''' </summary>
        Private Shared Function CreateToByteField(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte

            '12.直接拷贝
            '13.直接拷贝
            '15.直接拷贝
            Dim key = item.Keys(0)

            Dim targetItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = key And d.UseManual.IsChecked)
            If targetItem IsNot Nothing Then
                Return Convert.ToByte(Convert.ToInt32(targetItem.Values(0)))
            End If

            Return Nothing
        End Function


        ''' <summary>
        ''' Halves the Keys(0) value and adds 1 before RoundDown, so 5 gives 3.5 before rounding.
        ''' </summary>
        Private Shared Function CreateOutdoorPmvField(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte
            '18.室外Pmv偏差缓排序2倍
            Dim key = item.Keys(0)

            Dim targetItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = key And d.UseManual.IsChecked)
            If targetItem IsNot Nothing Then
                Return Convert.ToByte(NumberUtils.RoundDown(Convert.ToInt32(targetItem.Values(0)) / 2 + 1, 0))
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Packs one nibble per key in key order: 1 when Values(0) is set, otherwise 2 when
        ''' Values(1) is set, otherwise 0. Example: two keys with codes 1 and 2 give &amp;H12 = 18.
        ''' </summary>
        Private Shared Function CreateOnOffField(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte
            Dim temp As Byte = 0

            For index = 0 To item.Keys.Count - 1
                ' Shifting before each key leaves the last key in the low nibble; with more than
                ' two keys the earlier nibbles are shifted out of the byte.
                temp <<= 4
                Dim key = item.Keys(index)

                Dim targetItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = key And d.UseManual.IsChecked)

                If targetItem IsNot Nothing Then
                    If targetItem.Values(0) IsNot Nothing Then
                        temp += Convert.ToByte(1)
                    ElseIf targetItem.Values(1) IsNot Nothing Then
                        temp += Convert.ToByte(2)
                    End If
                End If
            Next

            Return temp
        End Function

        ''' <summary>
        ''' Computes Parameters(0) * (Parameters(1) * value - Parameters(2)) / Parameters(3) before
        ''' RoundDown. Example: parameters 2, 10, 5, 3 and value 2 give 2 * 15 / 3 = 10.
        ''' </summary>
        Private Shared Function CreateCurrentReleaseField(ByVal item As TransferTemplateItem, ByVal unitData As TransferUnit) As Byte
            Dim key = item.Keys(0)

            Dim targetItem = unitData.Items.FirstOrDefault(Function(d As TransferUnitItem) d.Key = key And d.UseManual.IsChecked)

            If targetItem IsNot Nothing Then
                Dim value = Convert.ToDouble(targetItem.Values(0))
                ' NumberStyles.None accepts only digits, so parameters must be unsigned integers,
                ' and fewer than four make the indexing below throw.
                Dim relValues = item.Parameters.Select(Function(p) Integer.Parse(p, Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture)).ToArray
                Return Convert.ToByte(NumberUtils.RoundDown(relValues(0) * (relValues(1) * value - relValues(2)) / relValues(3), 0))
            End If

            Return Nothing
        End Function


    End Class


End Namespace
