' Maps one row of the ActivityLogs table to an object, with the table and key column names
' supplied through overrides of the SqlObject base and the column names kept as strings in the
' shared XProp list. Plain properties hold the stored values. Read-only properties derive display
' text from them: the connection's device name from an attached parent, enum names with spaces,
' and a message with its line breaks made visible. CSV joins those derived values into one row
' whose field order matches the header from Columnscsv, and DB hands out the shared ActivityLogSv
' service.
Imports NMApp
Imports DAL.Serv

Namespace OBJ
Public Class ActivityLog
    Inherits SQLLib.SqlObject

    ''' <summary>
    ''' Backing store for Prop; it is created on the first read and then shared by every instance.
    ''' </summary>
    Private Shared _Prop As XProp

#Region "Overrides for default properties"

    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "ActivityLogs"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "ActiviityLog_ID"
        End Get
    End Property

    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' Each field's value is the column name as a string, so callers can name columns through Prop
    ''' instead of typing literals.
    ''' </summary>
    Public Class XProp
        Inherits SQLLib.PropListBase

        Public Message As String = "Message"
        Public NMConnection_ID As String = "NMConnection_ID"
        Public MessageType As String = "MessageType"
        Public Date_Time As String = "Date_Time"
        Public OutputTarget As String = "OutputTarget"
        Public omType As String = "omType"
    End Class

#End Region

    ''' <summary>
    ''' omType and OutputTarget are auto-properties; omTypeString reads the hidden _omType field
    ''' that VB creates for omType.
    ''' </summary>
    Public Property omType As OutMessageType
    Public Property OutputTarget As String = ""

    'Instance properties
    Public Overridable Property Message As String
        Get
            ' The getter caps the result at 500 characters while the field keeps the full text.
            ' For example, a 620-character message reads back as its first 500 characters, and
            ' Nothing stays Nothing.
            If _Message IsNot Nothing AndAlso _Message.Length > 500 Then Return _Message.Substring(0, 500)
            Return _Message
        End Get
        Set(value As String)
            _Message = value
        End Set
    End Property
    Protected _Message As String
    Public Overridable Property NMConnection_ID As Integer
        Get
            Return _NMConnection_ID
        End Get
        Set(value As Integer)
            _NMConnection_ID = value
        End Set
    End Property
    Protected _NMConnection_ID As Integer
    Public Overridable Property MessageType As ActivityLogType
        Get
            Return _MessageType
        End Get
        Set(value As ActivityLogType)
            _MessageType = value
        End Set
    End Property
    Protected _MessageType As ActivityLogType
    Public Overridable Property Date_Time As Date
        Get
            Return _Date_Time
        End Get
        Set(value As Date)
            _Date_Time = value
        End Set
    End Property
    Protected _Date_Time As Date

    'Parents
    Public Property NMConnection_Parent As NMConnection
        Get
            Return _NMConnection_Parent
        End Get
        Set(value As NMConnection)
            _NMConnection_Parent = value
        End Set
    End Property
    Private _NMConnection_Parent As NMConnection
    ''' <summary>
    ''' This is "" until a parent NMConnection is attached; setting NMConnection_ID alone does not
    ''' fill it.
    ''' </summary>
    Public ReadOnly Property ConnectionName As String
        Get
            If _NMConnection_Parent IsNot Nothing Then Return _NMConnection_Parent.DeviceName
            Return ""
        End Get
    End Property

    Public ReadOnly Property MessageTypeString As String
        Get
            ' Turns the enum name into readable text, so a member named A_B becomes "A B". A value
            ' with no named member gives its number instead.
            Return _MessageType.ToString.Replace("_", " ")
        End Get
    End Property
    Public ReadOnly Property omTypeString As String
        Get
            Return _omType.ToString.Replace("_", " ")
        End Get
    End Property

    'Other functions

    Public Function getDisplayMessage(ByVal strin As String)
        ' Builds the result one character at a time so that CR and LF show as the literal tokens
        ' <CR> and <LF>. For example, "ab" & vbCrLf becomes "ab<CR><LF>". strin must not be
        ' Nothing, since its Length is read.
        Dim res As String = ""
        For i As Integer = 0 To strin.Length - 1
            If strin(i) = CChar(vbCr) Then
                res &= "<CR>"
            ElseIf strin(i) = CChar(vbLf) Then
                res &= "<LF>"
            Else
                res &= strin(i)
            End If
        Next
        Return res
    End Function
    Public ReadOnly Property DisplayMessage
        Get
            ' Nothing is swapped for "" because getDisplayMessage reads the Length of its
            ' argument. This uses the full _Message field, not the 500-character Message getter.
            Return getDisplayMessage(If(_Message, ""))
        End Get
    End Property
    Public Shared ReadOnly Property DB As ActivityLogSv
        Get
            Return ActivityLogSv.Inst
        End Get
    End Property
    Public ReadOnly Property CSV() As String
        Get
            Dim str As String = ""

            ' Fields go out in the order given by Columnscsv: date, display message, connection
            ' name, output target, and then omTypeString as the TargetType column.
            str &= Formatting.DateFMT.DateandTime(Date_Time) & ","

            ' DisplayMessage has already turned CR and LF into tokens, so a multi-line message
            ' stays on one CSV row.
            str &= CsvField(CStr(DisplayMessage)) & ","

            str &= CsvField(ConnectionName) & ","
            str &= CsvField(_OutputTarget) & ","
            ' omTypeString is appended without CsvField and is the last field, so it has no
            ' trailing comma.
            str &= omTypeString

            Return str
        End Get
    End Property
    Public Shared Function Columnscsv() As String
        Return "Date Time,Message,Connection,OutputTarget,TargetType"
    End Function
End Class
End Namespace
