' Forwards decoded POP3 messages directly to an email address or SMS number when their mapping
' asks for direct delivery. One shared instance is reached through Inst. Init must run first: it
' picks the SMS output connection and, through Refresh, loads the mapping items keyed by
' connection ID. AddMessage decodes raw text against those mappings, then sends either an email
' through the shared email builder using the emsg adapter, or one SMS per valid number through the
' SMS connection.
Imports GPI.Email
Imports DAL.OBJ
Imports System.Text.RegularExpressions
Imports MsgDecoding.Decoding
Imports NMLogic.LogicServiceFuncs
Public Class Pop3DirectMessageHandler
    Private Shared _inst As Pop3DirectMessageHandler
    ''' <summary>
    ''' Direct-delivery mappings keyed by NMConnection_ID. Refresh fills it and the decoder in
    ''' AddMessage reads it.
    ''' </summary>
    Private _dict As New Dictionary(Of Integer, MapItem)

    Private _ph As CodeEx.STypes.TDWrapper

    Private _SMScon As IOutputConnectionBuild
    ''' <summary>
    ''' Created on first access and reused after that.
    ''' </summary>
    Public Shared ReadOnly Property Inst As Pop3DirectMessageHandler
        Get
            If _inst Is Nothing Then
                _inst = New Pop3DirectMessageHandler
            End If
            Return _inst
        End Get

    End Property
    Sub New()
        _ph = CodeEx.STypes.Discover.GetWrapper(Of NMApp.MessageParts.MessageBase)()

    End Sub
    ''' <summary>
    ''' A supplied connection takes priority; otherwise one is built from the server's NMConnection
    ''' record. If neither exists, it is only logged here, and SMS sending is later skipped without
    ''' notice.
    ''' </summary>
    Public Sub Init(SMScon As IOutputConnectionBuild)
        If SMScon IsNot Nothing Then
            _SMScon = SMScon
        Else
            Dim ncon As NMConnection = NMConnection.DB.GetOneNMConnection(NMApp.ConnectionTargets.ConnectionFromServer)
            If ncon IsNot Nothing Then
                _SMScon = _Connections.Targets.After_2017_11_12.NotifyConnectionTargetFinder.GetNewConnection(ncon, NMApp.ConnectionTargets.SMSConnectionTarget)
            End If

        End If

        If _SMScon Is Nothing Then
            DF.DebugWrite("Pop3DirectMessageHandler No Target SMSConnection")
        End If
        Refresh()
    End Sub
    Public Sub Refresh()
        ' Cleared first so that removed mappings do not survive a reload.
        Me._dict.Clear()
        Dim l As List(Of MapItem) = MsgDecoding.Pop3MappingSerialiser.Inst.Deserialise
        For Each m As MapItem In l
            With m

                If .HasDirect = True Then
                    ' When two items share a connection ID, the first one read is kept.
                    If Not _dict.ContainsKey(.NMConnection_ID) Then
                        _dict.Add(.NMConnection_ID, m)

                    Else
                        DF.DebugWrite("Pop3DirectMessageHandler " & "map item already in dictionary")
                    End If
                End If
            End With
        Next

    End Sub
    Public Sub OpenTagetconnections()

        If _SMScon IsNot Nothing Then
            _SMScon.Open()
        End If

    End Sub
    Public Sub CloseTargetConnections()

        If _SMScon IsNot Nothing Then
            _SMScon.Close()
        End If
    End Sub
    Private Sub BuildEmailSend(mb As MessageWithItem, conname As String)
        Dim emails As New emsg(mb, conname)
        Dim serr As String = ""
        NMLogic.Messaging.NMEmailBuilder.Inst.SendEmail(emails, serr)
        If serr <> "" Then
            DF.DebugWrite("Pop3DirectMessageHandler " & serr)
        End If
    End Sub


    ''' <summary>
    ''' Each number gets its own OutputObject with the same DirectMessage text, and the number
    ''' serves as both address and name.
    ''' </summary>
    Private Sub SendSMSs(mb As MessageWithItem, lstvalid As List(Of String))

        If _SMScon IsNot Nothing Then
            For Each s As String In lstvalid
                Dim oOut As New OutputObject
                oOut.msg = mb.DirectMessage
                oOut.deviceaddress = s
                oOut.DeviceName = s
                _SMScon.SendMessage(oOut)

            Next
        End If


    End Sub

    Private Function IsValidEmail(mb As MessageWithItem) As Boolean


        Return (CodeEx.Emails.EmailValidator.ValidateAddress(mb.DirectTarget))


    End Function
    ''' <summary>
    ''' Requires exactly ten digits and nothing else: 0123456789 passes, while spaces, a leading +
    ''' or eleven digits fail.
    ''' </summary>
    Public Shared Function IsValidSMS(mb As MessageWithItem) As Boolean
        Dim r As New Regex("^\d{10}$")

        Return (r.IsMatch(mb.DirectTarget))


    End Function
    ''' <summary>
    ''' Email-valid targets are sent by email; all others are tried as SMS. An email target whose
    ''' GetValidEmails list is empty is dropped without a log entry, while an SMS target with no
    ''' valid number is logged.
    ''' </summary>
    Public Sub AddMessage(msg As String, conname As String)
        Dim lst As New List(Of MessageWithItem)
        DecoderBase.DecodeAddtoMBList(msg, Me._ph, Me._dict, lst)
        For Each mb As MessageWithItem In lst
            If mb.DirectTarget <> "" Then
                Dim lstvalid As List(Of String)
                If mb.IsValidEmail = True Then
                    lstvalid = mb.GetValidEmails
                    If lstvalid.Count > 0 Then
                        BuildEmailSend(mb, conname)
                    End If
                Else
                    lstvalid = mb.GetValidSMSs
                    If lstvalid.Count > 0 Then
                        SendSMSs(mb, lstvalid)
                    Else
                        DF.DebugWrite("Pop3DirectMessageHandler " & "Invalid Direct Target address " & mb.DirectTarget)
                    End If
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Read-only IMessage view of a decoded message. Each getter recomputes from _mb, the setters
    ''' discard values, and attachments are always a new empty list.
    ''' </summary>
    Private Class emsg
        Implements IMessage
        Private _mb As MessageWithItem
        Private _conname As String
        Sub New(mb As MessageWithItem, conname As String)
            _conname = conname
            _mb = mb
        End Sub
        Public Property Destinations As List(Of String) Implements IMessage.Destinations
            Get
                Return _mb.GetValidEmails()
            End Get
            Set(value As List(Of String))

            End Set
        End Property


        Public Property Subject As String Implements IMessage.Subject
            Get
                Return ("Selbenor messsage forwarded from " & _conname)
            End Get
            Set(value As String)

            End Set
        End Property

        Public Property Body As String Implements IMessage.Body
            Get
                Return _mb.DirectMessage()
            End Get
            Set(value As String)

            End Set
        End Property

        ''' <summary>
        ''' The only auto-property here, so a value set by the sender is kept.
        ''' </summary>
        Public Property MessageSent As Boolean Implements IMessage.MessageSent

        Public Property LstAtachmentObjects As List(Of IAttachmentCreator) Implements IMessage.LstAtachmentObjects
            Get
                Return (New List(Of IAttachmentCreator))
            End Get
            Set(value As List(Of IAttachmentCreator))

            End Set
        End Property
    End Class
End Class
