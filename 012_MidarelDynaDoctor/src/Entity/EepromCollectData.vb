Imports System.Collections.ObjectModel
Imports Midarel.DynaDoctor.Entity.Buffer
Imports Midarel.DynaDoctor.Documents

Namespace Entity
''' <summary>
''' EEPROM情報取得データクラス
''' </summary>
Public Class EepromCollectData
    Implements ICollectData

    ''' <summary>
    ''' サイクルバッファ
    ''' </summary>
    Private _cycles As ReadOnlyCollection(Of FrameBuffer)
    ''' <summary>
    ''' EEPROM情報データ
    ''' </summary>
    Private _eepromData As EepromData

    ''' <summary>
    ''' サイクルバッファとEEPROM情報データから初期化
    ''' </summary>
    ''' <param name="cycles">サイクルバッファ</param>
    ''' <param name="eepromData">EEPROM情報</param>
    Public Sub New(cycles As ReadOnlyCollection(Of FrameBuffer),
                   eepromData As EepromData)

        ' Keeps the references as given; nothing is copied here.
        Me._cycles = cycles
        Me._eepromData = eepromData

    End Sub

    ''' <summary>
    ''' ファイル書き込み
    ''' </summary>
    ''' <param name="filePath">ファイルパス</param>
    Public Sub Write(filePath As String, parameter As Parameter) Implements ICollectData.Write

        ' A new ZipFile is used per call. The cycle buffers, the EEPROM data and parameter all go
        ' into one file.
        Dim file = New ZipFile()

        file.Write(filePath, _cycles, _eepromData, parameter)

    End Sub

End Class

End Namespace
