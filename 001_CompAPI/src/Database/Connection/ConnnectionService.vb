' Builds a SQL Server connection string from the registry-held settings in RegConnectData and
' hands out new connections that use it. GetConstring builds the string on first use through
' Findconstring and caches it in a shared field, so later calls reuse it. GetNewsqlconOpen catches
' any exception from Open, so the connection it returns may still be closed.
Imports System.Data.SqlClient

Namespace Database.Connection
	Public Class ConnnectionService
		Private Shared _constring As String = ""
		Public Shared Function GetConstring() As String
			If _constring = "" Then
				Dim cdb As New RegConnectData 'Should be stored the same for all triggers
				_constring = Findconstring(cdb)
			End If
			Return _constring
		End Function

		Public Shared Function GetNewsqlconOpen() As SqlConnection
			Dim sqlcon As New SqlConnection
			sqlcon.ConnectionString = GetConstring()
			Try
				sqlcon.Open()
			Catch ex As Exception

			End Try

			Return sqlcon
		End Function

		Private Shared Function Findconstring(cd As IDBConnect) As String
			Dim cs As String = ""
			' An empty server name becomes "." (the local default instance); Database "X" with no
			' credentials gives "Data Source=.;Initial Catalog=X;Integrated Security=False".
			If cd.ServerName = "" Then
				cs = "Data Source=.;Initial Catalog=" & cd.Database
			Else
				cs = "Data Source=" & cd.ServerName & ";Initial Catalog=" & cd.Database
			End If
			cs = cs & ";Integrated Security=False"

			If Not String.IsNullOrEmpty(cd.UserId) Then
				cs = cs & ";User ID=" & cd.UserId
			End If
			If Not String.IsNullOrEmpty(cd.Password) Then
				cs = cs & ";Password=" & cd.Password
			End If
			Return cs
		End Function

	End Class
End Namespace
