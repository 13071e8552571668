' Contract for a source that hands out TransferData on request.
Imports Midarel.DynaDoctor.Entity

Namespace Measurement
Public Interface ITransferDataSource
    Function GetData() As TransferData
End Interface
End Namespace
