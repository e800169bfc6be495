' Stand-in for OleDb and the Access database engine, which Mono does not have: the members
' Form_Main1 calls, over an SQLite file (made from stubs/nefuda.sql) through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
	Public Class OleDbConnection
		Public Property ConnectionString As String
		Friend Sqlite As SqliteConnection
		
		' Opens the file that Data Source names. As with Access, a missing file fails.
		Public Sub Open()
			Sqlite = New SqliteConnection(ConnectionString & ";FailIfMissing=True")
			Sqlite.Open()
		End Sub
		
		Public Sub Close()
			If Sqlite IsNot Nothing Then Sqlite.Close()
		End Sub
	End Class
	
	Public Class OleDbCommand
		Public Property Connection As OleDbConnection
		Public Property CommandText As String
		Public ReadOnly Property Parameters As New OleDbParameterCollection
		
		Private Function Make_Command() As SqliteCommand
			Dim Wk_Command As New SqliteCommand(CommandText, Connection.Sqlite)
			For Each Wk_Value As Object In Parameters.Values
				Wk_Command.Parameters.Add(New SqliteParameter With {.Value = Wk_Value})
			Next
			Return Wk_Command
		End Function
		
		Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
			Return New OleDbDataReader(Make_Command().ExecuteReader(behavior))
		End Function
		
		Public Function ExecuteNonQuery() As Integer
			Return Make_Command().ExecuteNonQuery()
		End Function
	End Class
	
	' As in OleDb, the ? placeholders take the values in the order they were added; names are unused.
	Public Class OleDbParameterCollection
		Friend ReadOnly Values As New List(Of Object)
		
		Public Sub Clear()
			Values.Clear()
		End Sub
		
		Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
			Values.Add(value)
		End Sub
	End Class
	
	Public Class OleDbDataReader
		Private ReadOnly Reader As SqliteDataReader
		
		Friend Sub New(ByVal Par_Reader As SqliteDataReader)
			Reader = Par_Reader
		End Sub
		
		Public Function Read() As Boolean
			Return Reader.Read()
		End Function
		
		Default Public ReadOnly Property Item(ByVal name As String) As Object
			Get
				Return Reader(name)
			End Get
		End Property
		
		Public Sub Close()
			Reader.Close()
		End Sub
	End Class
End Namespace
