Imports Midarel.DynaDoctor.Entity

''' <summary>
''' Provides a FileType extension that is true only for DD4 and Hws.
''' </summary>
Public Module FileTypeExtensions
    <Runtime.CompilerServices.Extension()> _
    Public Function [IsFixedRecordCountType](self As FileType) As Boolean
        ' Every other FileType value gives False.
        Return self = FileType.DD4 OrElse self = FileType.Hws
    End Function
End Module
