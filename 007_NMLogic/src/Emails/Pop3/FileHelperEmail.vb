' Keeps one POP3 client per stored mail connection, keyed by the connection record's primary key,
' behind a shared instance created on first use. Callers pass the matching Settings to connect,
' list, fetch headers, retrieve, delete or disconnect. Init must run before anything else: it
' disconnects clients from the previous load, empties the table and rebuilds it from the
' connections the database handler returns. Settings wraps a connection record for the POP
' client's connection interface and maps SSL on or off onto port 995 or 110. TestMessageBuilder
' sends a one-off test email and stores the last destination used.
Imports CR
Imports DORMERIX.Objects

Namespace Emails.Pop3


    ''' <summary>
    ''' Every per-Settings call finds its client by the record's primary key, and a key that was not
    ''' loaded gets a neutral fallback instead of an exception.
    ''' </summary>
    Public Class Pop3ConHandler

#Region "Singleton"
        ''' <summary>
        ''' Created on the first read of Inst and reused after that.
        ''' </summary>
        Private Shared _inst As Pop3ConHandler

        Public Shared ReadOnly Property Inst As Pop3ConHandler
            Get

                If _inst Is Nothing Then
                    _inst = New Pop3ConHandler
                End If

                Return _inst
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Filled only by Init, so it holds exactly the clients for the latest loaded settings
        ''' list.
        ''' </summary>
        Dim _dict As New Dictionary(Of Integer, TComm.POP3Client)

        ''' <summary>
        ''' Nothing until Init has run at least once.
        ''' </summary>
        Private _lstsett As List(Of Settings)
        Private Sub New()
        End Sub

        ReadOnly Property SettingsList As List(Of Settings)
            Get
                Return _lstsett
            End Get
        End Property

        Public Sub Init(logger As DebugSettings.IDebugWriter)

            ' Old clients are disconnected before Clear, because once the table is emptied they
            ' can no longer be reached to close them.
            If _lstsett IsNot Nothing Then
                For Each oldsett In _lstsett
                    Close(oldsett)
                Next
            End If

            _dict.Clear()

            ' Dictionary.Add throws if two returned connections share a primary key, which leaves
            ' the table partly filled.
            _lstsett = DbHandler.Inst.GetPop3Connections
            For Each sett In _lstsett
                Dim pop As New TComm.POP3Client(sett)
                pop.LogHandShake = True
                _dict.Add(sett.NMConnection.PrimaryKey, pop)
            Next

        End Sub

        ''' <summary>
        ''' The private Connect logs and swallows each error, so one unreachable server does not
        ''' stop the remaining clients.
        ''' </summary>
        Public Sub ConnectAll()
            For Each xPOP In _dict.Values
                Connect(xPOP)
            Next
        End Sub

        ''' <summary>
        ''' POP3Exception is caught ahead of the general handler; both only log under the client's
        ''' name and return normally.
        ''' </summary>
        Private Sub Connect(xPOP As TComm.POP3Client)
            Try
                xPOP.Connect()
            Catch e As TComm.POP3Exception
                ADebug.DebugBase.Current?.WriteEX(xPOP.Name, e)
            Catch ex As Exception
                ADebug.DebugBase.Current?.WriteEX(xPOP.Name, ex)
            End Try
        End Sub

        ''' <summary>
        ''' The caller learns of failure from the client's IsConnected after the attempt rather than
        ''' from an exception; an unknown key returns False without trying.
        ''' </summary>
        Public Function Connect(sett As Settings) As Boolean
            If _dict.ContainsKey(sett.NMConnection.PrimaryKey) Then
                Connect(_dict(sett.NMConnection.PrimaryKey))
                Return _dict(sett.NMConnection.PrimaryKey).IsConnected
            End If

            Return False
        End Function

        ''' <summary>
        ''' An unknown key does nothing, and Disconnect is called only on a connected client; errors
        ''' are logged, not rethrown.
        ''' </summary>
        Public Sub Close(sett As Settings)

            If _dict.ContainsKey(sett.NMConnection.PrimaryKey) Then
                Dim popc As TComm.POP3Client = _dict(sett.NMConnection.PrimaryKey)
                Try
                    If popc.IsConnected Then
                        popc.Disconnect()
                    End If
                Catch ex As TComm.POP3Exception
                    ADebug.DebugBase.Current?.WriteEX(popc.Name, ex)
                Catch ex As Exception
                    ADebug.DebugBase.Current?.WriteEX(popc.Name, ex)
                End Try
            End If
        End Sub

        Public Function Contains(sett As Settings) As Boolean
            Return _dict.ContainsKey(sett.NMConnection.PrimaryKey)

        End Function

        Public Function Isconected(sett As Settings) As Boolean
            If _dict.ContainsKey(sett.NMConnection.PrimaryKey) Then
                Return _dict(sett.NMConnection.PrimaryKey).IsConnected
            End If

            Return False
        End Function

        ''' <summary>
        ''' An unknown key yields a new empty list, so callers can loop over the result without a
        ''' null check.
        ''' </summary>
        Public Function GetList(sett As Settings) As List(Of TComm.POP3Message)
            If _dict.ContainsKey(sett.NMConnection.PrimaryKey) Then
                Return _dict(sett.NMConnection.PrimaryKey).List
            End If

            Return New List(Of TComm.POP3Message)
        End Function

        ''' <summary>
        ''' An unknown key returns the message passed in unchanged; the second argument is always 0.
        ''' </summary>
        Public Function GetHeader(sett As Settings, msg As TComm.POP3Message) As TComm.POP3Message

            If _dict.ContainsKey(sett.NMConnection.PrimaryKey) Then
                Return _dict(sett.NMConnection.PrimaryKey).GetHeader(msg, 0)
            End If
            Return msg
        End Function

        ''' <summary>
        ''' An unknown key returns the input message unchanged, so a caller cannot tell from the
        ''' result alone whether retrieval happened.
        ''' </summary>
        Public Function Retrieve(sett As Settings, msg As TComm.POP3Message) As TComm.POP3Message

            If _dict.ContainsKey(sett.NMConnection.PrimaryKey) Then
                Return _dict(sett.NMConnection.PrimaryKey).Retrieve(msg)

            End If

            Return msg
        End Function

        Public Function GetClient(sett As Settings) As TComm.POP3Client

            If _dict.ContainsKey(sett.NMConnection.PrimaryKey) Then
                Return _dict(sett.NMConnection.PrimaryKey)
            End If
            Return Nothing
        End Function


        ''' <summary>
        ''' The result is Nothing in every case; the delete on the client is the only effect.
        ''' </summary>
        Public Function Delete(sett As Settings, msg As TComm.POP3Message) As TComm.POP3Client

            If _dict.ContainsKey(sett.NMConnection.PrimaryKey) Then
                _dict(sett.NMConnection.PrimaryKey).Delete(msg)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Connects the client directly, then retrieves and deletes each listed message, collecting
        ''' the text only of messages where both steps succeed, and disconnects at the end. lst
        ''' receives the full listing, including messages that were not collected. If the key is
        ''' unknown it logs and returns with lst and lststr untouched.
        ''' </summary>
        Public Sub TestWorkerFunction(sett As Settings, lststr As List(Of String), ByRef lst As List(Of TComm.POP3Message))
            Dim pp As TComm.POP3Client = GetClient(sett)
            If pp Is Nothing Then
                ADebug.DebugBase.Current?.DebugWrite("cannot find nmconnection")
                Return
            End If

            ' Unlike ConnectAll, exceptions from this Connect are not caught here and pass to the
            ' caller.
            If pp.Connect Then
                lst = pp.List
                If lst IsNot Nothing Then
                    For Each p In lst
                        If pp.Retrieve(p) Is Nothing = False Then
                            ' Text is collected only after the delete reports success, so a
                            ' message that stays on the server is not reported.
                            If pp.Delete(p) Then
                                lststr.Add(p.Message)
                            End If
                        End If

                    Next

                End If
                ' Reached only when the connect succeeded.
                pp.Disconnect()
            End If
        End Sub

    End Class


    ''' <summary>
    ''' Every interface property except IgnoreInvalidCertificate reads and writes the wrapped record
    ''' directly, so edits land on the record that Save persists.
    ''' </summary>
    Public Class Settings
        Inherits ValidityObject
        Implements TComm.IPopConnection
        Private _con As DAL.OBJ.NMConnection

        ''' <summary>
        ''' A new record defaults to POP3 on port 995, which UseSSSL reads as SSL on.
        ''' </summary>
        Sub New()
            _con = New DAL.OBJ.NMConnection
            _con.ConnectionType = NMApp.ConnectionType.Pop3
            _con.RemotePort = 995
            _con.Target = NMApp.ConnectionTargets.Pop3
        End Sub

        ReadOnly Property NMConnection As DAL.OBJ.NMConnection
            Get
                Return _con
            End Get
        End Property

        ''' <summary>
        ''' Wraps an existing record as it is; none of the defaults above are applied.
        ''' </summary>
        Sub New(con As DAL.OBJ.NMConnection)
            _con = con
        End Sub

        ''' <summary>
        ''' SSL is derived only from the port: 995 reads True and any other port, for example 993,
        ''' reads False. Setting False writes 110, and the change notice names InPort because the
        ''' port is what changed.
        ''' </summary>
        Public Property UseSSSL As Boolean Implements TComm.IPopConnection.UseSSSL
            Set(value As Boolean)
                If value Then
                    _con.RemotePort = 995
                Else
                    _con.RemotePort = 110 'default
                End If
                OnValueChanged("InPort")
            End Set
            Get
                If _con.RemotePort = 995 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Public Property HostNameIP As String Implements TComm.IPopConnection.HostNameIP
            Set(value As String)
                _con.IPAddress = value
            End Set
            Get
                Return _con.IPAddress
            End Get
        End Property

        Public Property Password As String Implements TComm.IPopConnection.Password
            Get
                Return _con.Password
            End Get
            Set(value As String)
                _con.Password = value
            End Set
        End Property

        Public Property Username As String Implements TComm.IPopConnection.Username
            Get
                Return _con.Username
            End Get
            Set(value As String)
                _con.Username = value
            End Set
        End Property


        ''' <summary>
        ''' Writing the port here also changes what UseSSSL returns, for example 110 makes it False,
        ''' but raises no change notice.
        ''' </summary>
        Public Property InPort As Integer Implements TComm.IPopConnection.InPort
            Get
                Return _con.RemotePort
            End Get
            Set(value As Integer)
                _con.RemotePort = value
            End Set
        End Property

        ''' <summary>
        ''' The timeout is kept in the record's ReadTimeout.
        ''' </summary>
        Public Property TimeoutMS As Integer Implements TComm.IPopConnection.TimeoutMS
            Get
                Return _con.ReadTimeout
            End Get
            Set(value As Integer)
                _con.ReadTimeout = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as the record's device name; the handler logs errors under the client's Name.
        ''' </summary>
        Public Property Name As String Implements TComm.IPopConnection.Name
            Get
                Return _con.DeviceName
            End Get
            Set(value As String)
                _con.DeviceName = value
            End Set
        End Property

        ''' <summary>
        ''' Only the record is cloned, so IgnoreInvalidCertificate on the copy falls back to False.
        ''' </summary>
        Public Function Cloneme() As Settings
            Dim _conclone As DAL.OBJ.NMConnection = _con.DBCloneMe
            Return New Settings(_conclone)
        End Function
        ''' <summary>
        ''' Persists only the record; IgnoreInvalidCertificate is held in memory and is not saved.
        ''' </summary>
        Public Sub Save()
            DAL.OBJ.NMConnection.DB.SaveObject(_con)
        End Sub

        Public ReadOnly Property IsValid As Boolean Implements TComm.IPopConnection.IsValid
            Get
                Return _con.IsValid
            End Get
        End Property

        Public Property IgnoreInvalidCertificate As Boolean = False Implements TComm.IPopConnection.IgnoreInvalidCertificate

        ''' <summary>
        ''' Copies from this object's record into the record of sett, not the other way round.
        ''' </summary>
        Public Sub CopyMe(sett As Settings)

            Me._con.DBCopymeToTarget(sett._con)
        End Sub

    End Class


    Public Class TestMessageBuilder

#Region "Singleton"
        Private Shared _inst As TestMessageBuilder

        Public Shared ReadOnly Property Inst As TestMessageBuilder
            Get

                If _inst Is Nothing Then
                    _inst = New TestMessageBuilder
                End If

                Return _inst
            End Get
        End Property
#End Region


        ''' <summary>
        ''' Used both to store the last destination and to read it back in GetDestination.
        ''' </summary>
        Private _ser As New CR.Serialisation.XMLSerialise("Simplestring")


        Sub Deletefile()
            ' The file name is relative, so it resolves against the current working directory.
            If System.IO.File.Exists("Simplestring.xml") Then
                System.IO.File.Delete("Simplestring.xml")
            End If
        End Sub


        ''' <summary>
        ''' In VB a Nothing string compares equal to "", so a missing stored value also falls back
        ''' to the built-in address.
        ''' </summary>
        Function GetDestination() As String

            Dim strdest = _ser.Deserialise(Of String)

            If strdest = "" Then
                strdest = "developer@mail.example"
            End If

            Return strdest

        End Function

        ''' <summary>
        ''' The destination is stored whether or not sending succeeded. allowclient starts empty,
        ''' and any text it holds after SendEmail is shown instead of the success box.
        ''' </summary>
        Public Sub CreateEmailMessage(msgString As String, destination As String)

            Dim allowclient As String = ""
            Dim mm As New Msg(destination, msgString)
            NMLogic.Messaging.NMEmailBuilder.Inst.SendEmail(mm, allowclient)
            _ser.Serialise(destination)
            If allowclient <> "" Then
                MsgBox(allowclient)
            Else
                MsgBox("Message Sent OK")
            End If
        End Sub

        ''' <summary>
        ''' Keeps the string's length and turns every character whose code is outside the inclusive
        ''' range into a space. With the defaults 32 to 122, "a{b" followed by a tab becomes "a b "
        ''' because '{' is 123 and tab is 9.
        ''' </summary>
        Public Shared Function GetCharsinRange(str As String, Optional fromasc As Byte = 32, Optional toasc As Byte = 122) As String
            Dim rets = ""
            Dim ch As Char

            Dim i As Integer = 0

            For i = 0 To str.Length - 1
                ch = str(i)

                If Asc(ch) >= fromasc Then
                    If Asc(ch) <= toasc Then
                        rets &= ch
                    Else
                        rets &= " "
                    End If

                Else
                    rets &= " "
                End If
            Next

            If str IsNot Nothing Then
                Return rets
            End If

        End Function


        ''' <summary>
        ''' A fixed single-recipient message for the test send: all setters are ignored except
        ''' Destinations, which throws.
        ''' </summary>
        Private Class Msg
            Implements GPI.Email.IMessage
            Dim _dest As String
            Dim _msg As String

            Public Sub New(dest As String, msg As String)
                _dest = dest
                _msg = msg
            End Sub

            Public Property Destinations As List(Of String) Implements GPI.Email.IMessage.Destinations
                Get
                    ' A new list is built on every read, so changes made to the returned list are
                    ' lost.
                    Return New List(Of String) From {_dest}
                End Get
                Set(value As List(Of String))
                    Throw New NotImplementedException
                End Set
            End Property

            Public Property Subject As String Implements GPI.Email.IMessage.Subject
                Get
                    Return "Selbenor test message"
                End Get
                Set(value As String)

                End Set
            End Property

            Public Property Body As String Implements GPI.Email.IMessage.Body
                Get
                    ' Filtered on every read, so line breaks (codes 10 and 13) and characters
                    ' above 'z' reach the email as spaces.
                    Return GetCharsinRange(_msg, 32, 122)
                End Get
                Set(value As String)

                End Set
            End Property

            Public Property MessageSent As Boolean Implements GPI.Email.IMessage.MessageSent

            Public Property LstAtachmentObjects As List(Of GPI.Email.IAttachmentCreator) Implements GPI.Email.IMessage.LstAtachmentObjects
                Get
                    ' Always empty, so the test message never has attachments.
                    Return New List(Of GPI.Email.IAttachmentCreator)
                End Get
                Set(value As List(Of GPI.Email.IAttachmentCreator))

                End Set
            End Property
        End Class
    End Class


End Namespace
