Imports System.Net.Sockets
Imports CR.Bytes
Namespace ResultBased
#Region "ClassesSTreamType"
Public Class BaWithOffset
    Inherits ByteAppender
    Public Offset As Integer = 0
    Public Sub New(len As Integer)
        MyBase.New(len)
    End Sub

    'get a copy of the previous buff
    '  then create an appendered array
    '  add theold buff in at start
    '  response to be cset on teh front of r>
    Public Sub New(ba As ByteAppender, extralen As Integer)
        ' Starts from the previous buffer's bytes. Offset marks where new data goes, after the old
        ' Length bytes.
        MyBase.New(ba.Buff)
        Offset = ba.Length
        ' Grows to old length + extralen, for example 100 + 2000 = 2100. An extralen of 0 keeps
        ' the size.
        If extralen <> 0 Then Resize(extralen + ba.Length)
    End Sub

    Public Overrides Sub Cut(len As Integer)
        ' len counts from Offset: with Offset 10, Cut(5) keeps 15 bytes.
        MyBase.Cut(Offset + len)
    End Sub
End Class


Public Class BaSocket
    Inherits BaWithOffset

    Public ClientSocket As Socket

    '  when we receive we  need an inherited bytenaa+ppender with the clientsocke
    Public Sub New(ClientSocket As Socket, ba As ByteAppender)
        ' An extralen of 0 means no resize, so the buffer is just the given bytes with Offset at
        ' their end.
        MyBase.New(ba, 0)
        Me.ClientSocket = ClientSocket
    End Sub


    Public Sub New(len As Integer)
        MyBase.New(len)
    End Sub
    Public Sub New(ba As ByteAppender, extralen As Integer)
        MyBase.New(ba, extralen)
    End Sub

    Public ReadOnly Property IPAddress As String
        Get
            If Me.ClientSocket IsNot Nothing Then
                Return TComm.Sock.IPFunctions.GetRemoteIPAddress(Me.ClientSocket)
              
            Else
                ' from other side of pipe
                Return ""
            End If
        End Get
    End Property
End Class
#End Region

Public Class Result

    Private _ex As System.Exception 'save on just scoping it
    Public Success As Boolean
    Public IsTimeout As Boolean
    Public BaReceive As ByteAppender
    Private _rc As IResultCreator
    Sub New(rc As IResultCreator)
        _rc = rc
    End Sub
    Public Property Readlen As Integer
    Friend Sub CutReceive()
        If BaReceive IsNot Nothing Then BaReceive.Cut(Me.Readlen)
    End Sub
    Friend ReadOnly Property HasException As Boolean
        Get
            Return _ex IsNot Nothing
        End Get
    End Property

    Friend Sub LogMe(Logstring As String)
        _rc.DebugWrite(_rc.Settings.Name & " " & Logstring)
    End Sub


    Friend Sub Addex(preamble As String, ex As Exception)
        _ex = ex
        _rc.WriteEX(_rc.Settings.Name & " " & preamble, ex)
    End Sub

    ''' <summary>
    ''' Readlen is not reset here.
    ''' </summary>
    Friend Sub Clear()
        _ex = Nothing
        Success = False
        BaReceive = Nothing
        IsTimeout = False
    End Sub


    '   if we read afterwards. we only take pos from the stream

    '  y not set this here, then when we read
    '   naanna we get from stream or netstream , that's it.

    Friend Sub SetResultCut(readwritelen As Integer, isreceive As Boolean, ba As ByteAppender)
        ' this is returned from either a rad start or and end
        '  or set in a redereciveresulot
        Me.Readlen = readwritelen
        Dim s = "received "
        If Not isreceive Then s = "sent "
        ' Success is set only for more than zero bytes. Otherwise it keeps its earlier value,
        ' while Readlen and BaReceive are still set.
        If readwritelen > 0 Then
            Success = True
            ' report the readin andset result
            ba.Cut(readwritelen)
            ' The byte string is built only when read and write logging is on.
            If _rc.LogReadandWrite Then LogMe(s & ba.GetCPlusPlusString)
        Else
            LogMe(s & "zero bytes")
        End If
        Me.BaReceive = ba
    End Sub
End Class

Public Class ServerResult
    Inherits Result

    Sub New(rc As IResultCreator)
        MyBase.New(rc)

    End Sub

    Public Sub SetClientSoc(soc As Net.Sockets.Socket)
        ' A zero-length buffer used only to carry the socket to ClientSoc.
        Dim ba = New BaSocket(0)
        ba.ClientSocket = soc
        Me.BaReceive = ba
    End Sub

    Public ReadOnly Property ClientSoc As Net.Sockets.Socket
        Get
            Dim bas = TryCast(Me.BaReceive, BaSocket)
            If bas IsNot Nothing Then Return bas.ClientSocket
            Return Nothing
        End Get
    End Property

End Class
End Namespace
