Imports MySqlConnector

''' <summary>
''' The values that the menu program sets before it opens a screen, and the data calls that the
''' screen makes on the company database (MariaDB).
''' </summary>
Public Module ModGlobal
	Public sMenudesc As String
	Public sCompName As String
	Public sUserId As String
	Public sAccess As String
	Public sFormpara As String
	Public dsnCompType As String
	Public dsnCompStr As String
	Public sComponentPath As String
	Public sErrMessage As String

	''' <summary>
	''' Returns the rows of a query.
	''' </summary>
	Public Function getdata(ByVal sDbType As String, ByVal sConnStr As String, ByVal sQuery As String) As DataTable
		Dim dt As New DataTable
		Using cn As New MySqlConnection(sConnStr)
			Using da As New MySqlDataAdapter(sQuery, cn)
				da.Fill(dt)
			End Using
		End Using
		Return dt
	End Function

	''' <summary>
	''' Runs a statement; returns "" on success, else the database's error message.
	''' </summary>
	Public Function exec_sql(ByVal sDbType As String, ByVal sConnStr As String, ByVal sQuery As String) As String
		Try
			Using cn As New MySqlConnection(sConnStr)
				cn.Open()
				Using cmd As New MySqlCommand(sQuery, cn)
					cmd.ExecuteNonQuery()
				End Using
			End Using
			Return ""
		Catch ex As Exception
			Return ex.Message
		End Try
	End Function
End Module
