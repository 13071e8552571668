''' -----------------------------------------------------------------------------
''' Project	 : DynaDoctor.Multi.UI
''' Interface: IRefrigerantDialog
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' 冷媒充填量選択画面IF
''' </summary>
''' -----------------------------------------------------------------------------
Public Interface IRefrigerantDialog

    ''' <summary>
    ''' データセット
    ''' </summary>
    ''' <value>データセット</value>
    Property Dataset As Table.DataSet.ReportDataSet

End Interface
