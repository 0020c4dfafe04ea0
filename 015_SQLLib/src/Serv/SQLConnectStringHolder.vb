' Builds and holds a SQL Server connection string from a set of connection details. Init must run
' first; until then ConnectionString is empty and dbdetails is Nothing.
Namespace Serv
    Public Class SQLConnectStringHolder
        Implements IConnectStringHolder

        Dim _ConnectionString As String = ""
        Dim _dbdetails As GPI.Connections.IDBConnect
        Public Sub New()
            MyBase.New
        End Sub


        Public Sub Init(dbdetails As GPI.Connections.IDBConnect) Implements IConnectStringHolder.Init
            _dbdetails = dbdetails
            ' Always uses SQL authentication, and credentials are appended only when non-empty.
            ' Server S, database D, user U and an empty password give Data Source=S;Initial
            ' Catalog=D;Integrated Security=False;User ID=U.
            _ConnectionString = "Data Source=" & dbdetails.ServerName & ";Initial Catalog=" & dbdetails.Database
            _ConnectionString += ";Integrated Security=False"

            If dbdetails.User_Id.Length > 0 Then
                _ConnectionString += ";User ID=" & dbdetails.User_Id
            End If

            If dbdetails.Password.Length > 0 Then
                _ConnectionString += ";Password=" & dbdetails.Password
            End If


        End Sub

        ReadOnly Property ConnectionString As String Implements IConnectStringHolder.ConnectionString
            Get
                Return _ConnectionString
            End Get

        End Property
        ReadOnly Property dbdetails As GPI.Connections.IDBConnect Implements IConnectStringHolder.dbdetails
            Get
                Return _dbdetails
            End Get

        End Property

    End Class
End Namespace
