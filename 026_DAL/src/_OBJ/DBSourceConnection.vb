' Stores the settings of an external database or ODBC source in the DBSourceConnections table and
' exposes them through IDBConforODBC for connection code. Credentials, server, database name and
' DSN are kept on this row. Device name, timeout and connection target are forwarded to the parent
' NMConnection, with fixed fallbacks when no parent is set. Where interface names differ from
' column names, a column-named property shares the backing field: Username with User_Id and DBName
' with Database.
Imports System
Imports SQLLib
Imports GPI.Connections
Imports NMApp

Namespace OBJ
Public Class DBSourceConnection
    Inherits SqlObject
    Implements IDBConforODBC


#Region "new DB stuff"

    Private Shared _Prop As XProp
    Public Class XProp
        Inherits PropListBase
        ''' <summary>
        ''' Column names for Prop; each string equals its field name, and the interface members
        ''' User_Id and Database map to the Username and DBName columns.
        ''' </summary>
        Public NMConnection_Parent,  _
                Username, Password, DSN, WindowsAuthentication, ServerName, _
                DBName, DBConnectionType, LastUploadId, ViewSPName, IsFileDSN As String
        Public Sub New()
            MyBase.New()
            NMConnection_Parent = "NMConnection_Parent"
            Username = "Username"
            Password = "Password"
            DSN = "DSN"
            WindowsAuthentication = "WindowsAuthentication"
            ServerName = "ServerName"
            DBName = "DBName"
            DBConnectionType = "DBConnectionType"
            LastUploadId = "LastUploadId"
            ViewSPName = "ViewSPName"
            IsFileDSN = "IsFileDSN"

        End Sub
    End Class
    ''' <summary>
    ''' Created on first access and reused by all instances.
    ''' </summary>
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "DBSourceConnections"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "DBSourceConnection_ID"
        End Get
    End Property


#End Region

    Public Property IsFileDSN As Boolean Implements IDBConforODBC.IsFileDSN
    ''' <summary>
    ''' Defaults to an empty string rather than Nothing.
    ''' </summary>
    Public Overridable Property ViewSPName() As String = ""

    Public Property LastUploadId As Long = 0 'used by codeL and codeG

    ''' <summary>
    ''' New objects default to SQL Server as the connection type.
    ''' </summary>
    Public Property DBConnectionType() As DBConnectionTypes = NMApp.DBConnectionTypes.SqlServer


    ''' <summary>
    ''' Used by the forwarding properties below, each of which checks it for Nothing before use.
    ''' </summary>
    Protected _NMConnection_Parent As NMConnection

    Public Overridable Property NMConnection_Parent() As NMConnection
        Get
            Return _NMConnection_Parent
        End Get
        Set(ByVal Value As NMConnection)
            _NMConnection_Parent = Value
        End Set
    End Property
    Protected _Username As String
    Public Overridable Property User_Id() As String Implements IDBConforODBC.User_Id
        Get
            Return _Username
        End Get
        Set(ByVal Value As String)
            _Username = Value
        End Set
    End Property
    ''' <summary>Column Username of the table; the same value as User_Id.</summary>
    Public Property Username As String
        Get
            Return _Username
        End Get
        Set(value As String)
            ' Assigning through User_Id means an override of User_Id in a derived class also
            ' governs writes to Username; DBName below routes through Database the same way.
            User_Id = value
        End Set
    End Property

    Protected _Password As String
    Public Overridable Property Password() As String Implements IDBConforODBC.Password
        Get
            Return _Password
        End Get
        Set(ByVal Value As String)
            _Password = Value
        End Set
    End Property

    Protected _DSN As String
    Public Overridable Property DSN() As String Implements IDBConforODBC.DSN
        Get
            Return _DSN
        End Get
        Set(ByVal Value As String)
            _DSN = Value
        End Set
    End Property

    Protected _WindowsAuthentication As Boolean
    Public Overridable Property WindowsAuthentication() As Boolean Implements IDBConforODBC.WindowsAuthentication
        Get
            Return _WindowsAuthentication
        End Get
        Set(ByVal Value As Boolean)
            _WindowsAuthentication = Value
        End Set
    End Property

    Protected _ServerName As String


    Public Overridable Property ServerName() As String Implements IDBConforODBC.ServerName
        Get
            Return _ServerName
        End Get
        Set(ByVal Value As String)
            _ServerName = Value
        End Set
    End Property

    Protected _DBName As String
    Public Overridable Property Database() As String Implements IDBConforODBC.Database
        Get
            Return _DBName
        End Get
        Set(ByVal Value As String)
            _DBName = Value
        End Set
    End Property
    ''' <summary>Column DBName of the table; the same value as Database.</summary>
    Public Property DBName As String
        Get
            Return _DBName
        End Get
        Set(value As String)
            Database = value
        End Set
    End Property


    Public Shared ReadOnly Property DB() As DAL.Serv.DBSourceConnectionSv
        Get
            Return DAL.Serv.DBSourceConnectionSv.Inst
        End Get
    End Property

    Public Overridable Property DeviceName As String Implements IDBConforODBC.DeviceName
        Get
            ' Kept on the parent connection, not in this table's row; without a parent, reads give
            ' an empty string and writes are discarded.
            If _NMConnection_Parent IsNot Nothing Then
                Return _NMConnection_Parent.DeviceName
            End If
            Return ""
        End Get
        Set(value As String)
            If _NMConnection_Parent IsNot Nothing Then
                _NMConnection_Parent.DeviceName = value
            End If
        End Set

    End Property


    Public Overridable Property TimeOutMS As Integer Implements IDBConforODBC.TimeOutMS
        Get
            If _NMConnection_Parent IsNot Nothing Then
                Return _NMConnection_Parent.TimeoutMS
            End If
            ' Nothing converts to 0 for an Integer, so a missing parent reads as a timeout of 0
            ' ms, unlike the 2000 ms fallback in CPSetting.
            Return Nothing
        End Get
        Set(value As Integer)
            If _NMConnection_Parent IsNot Nothing Then
                _NMConnection_Parent.TimeoutMS = value
            End If
        End Set
    End Property

    Public Overridable Property Target As ConnectionTargets Implements IDBConforODBC.Target
        Get
            If _NMConnection_Parent IsNot Nothing Then
                Return _NMConnection_Parent.Target
            End If
            ' Without a parent the target reads as Database, and an assigned value is lost.
            Return ConnectionTargets.Database
        End Get
        Set(value As ConnectionTargets)
            If _NMConnection_Parent IsNot Nothing Then
                _NMConnection_Parent.Target = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Always reads as an empty string and ignores assigned values; nothing is kept for it on this
    ''' row.
    ''' </summary>
    Public Property DriverName As String Implements IDBConforODBC.DriverName
        Get
            Return ""
        End Get
        Set(value As String)

        End Set
    End Property


End Class
End Namespace
