' Holds one PMConnection_Datas row that keeps six timestamps for the latest connection, data,
' heartbeat and exception events. Each timestamp starts as EMPTYDATE until it is set. The nested
' lProp supplies the matching column names for building queries, and the shared Prop property
' hands out one instance of it for all rows.
Imports SQLLib

Namespace OBJ
Public Class PMConnection_Data
    Inherits SqlObject


    ''' <summary>
    ''' Created on the first read of Prop and then shared by every PMConnection_Data.
    ''' </summary>
    Private Shared _Prop As lProp
    Sub New()
    End Sub
    Public Shared ReadOnly Property Prop As lProp
        Get
            If _Prop Is Nothing Then _Prop = New lProp
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' These table and key names are the ones used for every read and write of this type.
    ''' </summary>
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "PMConnection_Datas"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "PMConnection_Data_ID"
        End Get
    End Property

    ''' <summary>
    ''' EMPTYDATE marks a timestamp that has never been recorded. A new object holds it in all six
    ''' fields.
    ''' </summary>
    Protected _LastClientConnection As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _LastMaxGamingConnection As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _LastmaxGamingClientData As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _LastDataReceivedatServer As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _LastHeartBeatReceived As Date = GPI.Dates.Standard.EMPTYDATE
    Protected _LastExceptionMaxGaming As Date = GPI.Dates.Standard.EMPTYDATE

    ''' <summary>
    ''' The properties are Overridable, so a subclass can change how each timestamp is read or
    ''' stored.
    ''' </summary>
    Public Overridable Property LastClientConnection() As Date
        Get
            Return _LastClientConnection
        End Get
        Set(value As Date)
            _LastClientConnection = value
        End Set
    End Property
    Public Overridable Property LastMaxGamingConnection() As Date
        Get
            Return _LastMaxGamingConnection
        End Get
        Set(value As Date)
            _LastMaxGamingConnection = value
        End Set
    End Property
    Public Overridable Property LastmaxGamingClientData() As Date
        Get
            Return _LastmaxGamingClientData
        End Get
        Set(value As Date)
            _LastmaxGamingClientData = value
        End Set
    End Property
    Public Overridable Property LastDataReceivedatServer() As Date
        Get
            Return _LastDataReceivedatServer
        End Get
        Set(value As Date)
            _LastDataReceivedatServer = value
        End Set
    End Property
    Public Overridable Property LastHeartBeatReceived() As Date
        Get
            Return _LastHeartBeatReceived
        End Get
        Set(value As Date)
            _LastHeartBeatReceived = value
        End Set
    End Property
    Public Overridable Property LastExceptionMaxGaming() As Date
        Get
            Return _LastExceptionMaxGaming
        End Get
        Set(value As Date)
            _LastExceptionMaxGaming = value
        End Set
    End Property
    ''' <summary>
    ''' Each string matches the name of the property it stands for. Service code passes these
    ''' strings as column names, as with Prop.Date_Time elsewhere.
    ''' </summary>
    Public Class lProp
        Inherits PropListBase

        Public LastClientConnection As String = "LastClientConnection"
        Public LastMaxGamingConnection As String = "LastMaxGamingConnection"
        Public LastmaxGamingClientData As String = "LastmaxGamingClientData"
        Public LastDataReceivedatServer As String = "LastDataReceivedatServer"
        Public LastHeartBeatReceived As String = "LastHeartBeatReceived"
        Public LastExceptionMaxGaming As String = "LastExceptionMaxGaming"
    End Class

End Class


End Namespace
