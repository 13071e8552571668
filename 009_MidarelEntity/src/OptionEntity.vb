Imports VALRIVIA.Framework

''' <summary>
''' オプションを保持するクラスです。
''' </summary>
''' <remarks></remarks>
Public Class OptionEntity
    Inherits AbstractEntity

End Class
