' Contract for building one T from the framework's data reader.
Imports DaoReader = VALRIVIA.Framework.Dao.DataReader

Namespace Database
Public Interface IReader(Of T)
    Function Read(reader As DaoReader) As T
End Interface
End Namespace
