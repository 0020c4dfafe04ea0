' Declares a holder pairing a SqlConnection with a flag for a successful connection.
Imports System.Data.SqlClient

Namespace ObjectBased
    Public Interface IConOpen
        Property con As SqlConnection
        Property ConnectedOk As Boolean
    End Interface
End Namespace
