' Adds an unnamed parameter holding a value to a command; the order of calls decides which ?
' marker it fills.
Namespace Database
	Public Module DbCommandExtensions

		<System.Runtime.CompilerServices.Extension()>
		Public Sub AddParameter(command As VALRIVIA.Framework.Dao.SQLite.DbCommand, value As Object)
			Dim param As System.Data.IDbDataParameter = command.CreateParameter()
			param.Value = value
			command.Parameters.Add(param)
		End Sub

	End Module
End Namespace
