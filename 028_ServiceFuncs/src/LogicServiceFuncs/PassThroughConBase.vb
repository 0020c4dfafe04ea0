' Provides the shared send path for outgoing pass-through connections, leaving connecting, sending
' raw bytes and closing to subclasses. Each string or buffer either goes straight to SendBytes or,
' when the connection's child filter has a nonzero DelayMs, is wrapped in a MsgBuffObject and
' added to a QuewithDelayThread. That queue is given Me as its IDelayedObjectHandler, and
' HandleDelayedObject sends each item it hands back. Open starts the queue before connecting, and
' Close stops it before closing the link. The filter also answers Allow, ShouldPassthrough and
' Shouldfilter, with permissive defaults when no filter is set.
Imports System.Net.Sockets
Imports System.Threading
Imports NMLogic.LogicServiceFuncs
Imports ServiceFuncs.SyncQue
Imports DAL.OBJ
Imports DebugSettings
Namespace LogicServiceFuncs
Public MustInherit Class PassThroughConBase
    Implements IPassThroughConnectionOut, IDelayedObjectHandler




    Private _SplitFirst As Boolean
    ''' <summary>
    ''' Delay queue for outgoing items; only the NMConnection constructor creates it, so it is
    ''' Nothing after the parameterless one.
    ''' </summary>
    Private _qdt As QuewithDelayThread
    Private _thConnectThread As Threading.Thread
    ''' <summary>
    ''' True while Reconnect is looping; Close clears it to end the loop, which rechecks it every
    ''' 500 ms.
    ''' </summary>
    Private _reconRunning As Boolean = False

    Public Sub New()

    End Sub
    Public Sub New(nmcon As NMConnection)
        _nmcon = nmcon
        _PassThroughFilter = nmcon.PassThoughFilter_Child
        ' With no child filter the queue still gets a 1000 ms delay, though sends then bypass it.
        If _PassThroughFilter IsNot Nothing Then
            _qdt = New QuewithDelayThread(_PassThroughFilter.DelayMs, Me)
        Else
            _qdt = New QuewithDelayThread(1000, Me)
        End If
    End Sub
    Private _PassThroughFilter As PassThroughFilter


    Public ReadOnly Property Nmcon As NMConnection Implements IPassThroughConnectionOut.Nmcon
        Get
            Return _nmcon
        End Get
    End Property
    Protected _nmcon As NMConnection 'The connectionStringObject used to connect 

    Protected MustOverride Function ConnectCon() As Boolean ' for sockets standard TCP/IP 




    Public MustOverride ReadOnly Property IsConnected As Boolean Implements IPassThroughConnectionOut.IsConnected
    Protected MustOverride Function SendBytes(ByVal buff As Byte(), bytesread As Integer) As Boolean


    Protected MustOverride Sub OnClose()

#Region "SendBuffDirect"
    Public Function SendBuffDirect(ByVal buff As Byte(), bytesread As Integer) As Boolean Implements IPassThroughConnectionOut.SendBuffDirect
        ' A DelayMs of 0 sends at once through SendBytes; any other value, for example 250, queues
        ' the buffer and returns True before anything is sent.
        If _PassThroughFilter IsNot Nothing Then
            If _PassThroughFilter.DelayMs = 0 Then
                SendBytes(buff, bytesread)
            Else
                _qdt.AddItem(New MsgBuffObject(buff, bytesread))
                Return True
            End If
        Else
            SendBytes(buff, bytesread)
        End If
        ' Reached only on the direct paths, so their SendBytes result is not passed back to the
        ' caller.
        Return False

    End Function
    ''' <summary>
    ''' Queue item holding either a text message or a byte buffer with its valid length; IsString,
    ''' set only by the string constructor, decides which one HandleDelayedObject sends.
    ''' </summary>
    Private Class MsgBuffObject
        Implements ITimeable

        Sub New(msg As String)
            Me.msg = msg
            IsString = True
        End Sub
        Sub New(buff As Byte(), bytesRead As Integer)
            Me.buff = buff
            Me.BytesRead = bytesRead
        End Sub
        Friend msg As String = "'"
        Friend buff As Byte() = Nothing
        Friend IsString As Boolean = False
        Friend BytesRead As Integer

        Private _TimeAdded As Date
        Public Property TimeAdded As Date Implements ITimeable.TimeAdded
            Get
                Return _TimeAdded
            End Get
            Set(value As Date)
                _TimeAdded = value
            End Set
        End Property


    End Class

#End Region

    Public Property Logger As IDebugBase Implements IPassThroughConnectionOut.Logger

    Public Function Close() As Boolean Implements IPassThroughConnectionOut.Close
        If _qdt IsNot Nothing Then _qdt.stopMe()
        ' Clearing the flag lets an active reconnect loop exit within one 500 ms wait; the 3 s
        ' sleep gives it that time before any forced abort.
        If _reconRunning Then
            _reconRunning = False
            OnClose()

            System.Threading.Thread.Sleep(3000)

            If _thConnectThread.IsAlive Then _thConnectThread.Abort()
        Else

            OnClose()
        End If
        Return True

    End Function
    Public MustOverride ReadOnly Property Name As String Implements IPassThroughConnectionOut.Name


    Public MustOverride Property LogReadDirect() As Boolean Implements IPassThroughConnectionOut.LogReadDirect

    Public MustOverride Property LogWriteDirect() As Boolean Implements IPassThroughConnectionOut.LogWriteDirect

    Public Overridable ReadOnly Property ConnectEachTime As Boolean Implements IPassThroughConnectionOut.ConnectEachTime
        Get
            Return _nmcon.ConnectEachTime
        End Get
    End Property

    Public Sub Init(ByVal logger As IDebugBase) Implements IPassThroughConnectionOut.Init

    End Sub
    Public Function Open() As Boolean Implements IPassThroughConnectionOut.Open
        If _qdt IsNot Nothing Then _qdt.StartRunning()
        Return ConnectCon()



    End Function

    ''' <summary>
    ''' Routes like SendBuffDirect but returns the direct send's result; queued strings are
    ''' converted to bytes only when they are dequeued.
    ''' </summary>
    Public Function HandleSplitString(msg As String) As Boolean Implements IPassThroughConnectionOut.HandleSplitString
        If _PassThroughFilter IsNot Nothing Then
            If _PassThroughFilter.DelayMs = 0 Then
                Return Sendstring(msg)
            Else
                _qdt.AddItem(New MsgBuffObject(msg))
                Return True
            End If
        Else
            Return Sendstring(msg)
        End If


    End Function

    Private Function Sendstring(msg As String)

        Dim buff() As Byte
        ' ASCII encoding yields one byte per character and turns any non-ASCII character into '?'.
        buff = System.Text.Encoding.ASCII.GetBytes(msg)
        Return SendBytes(buff, buff.Length)

    End Function

#Region "Reconnect"
    ''' <summary>
    ''' Retries ConnectCon until it succeeds, IsConnected turns true, or _reconRunning is cleared.
    ''' After each failed attempt it waits 41 ticks of 500 ms, about 20.5 s, and checks the flag on
    ''' every tick. The Finally block resets the flag on every exit path.
    ''' </summary>
    Private Sub Reconnect()

        _reconRunning = True

        Try


            While _reconRunning
                If IsConnected Then

                    Exit While
                End If



                If ConnectCon() = True Then Exit While

                Dim i As Integer = 0
                Do
                    Thread.Sleep(500)
                    If _reconRunning = False Then Exit Sub 'this will finally mark rrecon running false 
                    i += 1
                Loop While i <= 40
            End While
        Catch ex As ThreadAbortException
            DF.DebugWrite("Reconnection Thread Aborted " & ex.Message)
            _reconRunning = False
        Finally
            _reconRunning = False
        End Try




    End Sub
#End Region

    Public Sub HandleDelayedObject(ito As ITimeable) Implements IDelayedObjectHandler.HandleDelayedObject
        ' Every item this class queues is a MsgBuffObject, and this implicit narrowing cast relies
        ' on that.
        Dim mobj As MsgBuffObject = ito
        If mobj.IsString Then
            Sendstring(mobj.msg)
        Else
            SendBytes(mobj.buff, mobj.BytesRead)
        End If
    End Sub

    Public WriteOnly Property Filter As DAL.Interfaces.IPassThroughFilter Implements IPassThroughConnectionOut.Filter
        Set(ptf As DAL.Interfaces.IPassThroughFilter)
            ' Replacing the filter also updates the queue's delay, so a filter with DelayMs 0
            ' makes later sends go direct.
            _PassThroughFilter = ptf
            _qdt.DelayMs = _PassThroughFilter.DelayMs

        End Set
    End Property

    Public Function Allow(cm As CurrentMessage) As Boolean Implements IPassThroughConnectionOut.Allow
        ' With no filter, every message is allowed and passed through, and filtering is reported
        ' as off.
        If _PassThroughFilter Is Nothing Then Return True
        Return _PassThroughFilter.Allow(cm)
    End Function

    Public ReadOnly Property ShouldPassthrough As Boolean Implements IPassThroughConnectionOut.ShouldPassthrough
        Get
            If _PassThroughFilter Is Nothing Then Return True
            Return _PassThroughFilter.ShouldPassThrough
        End Get
    End Property

    Public ReadOnly Property Shouldfilter As Boolean Implements IPassThroughConnectionOut.Shouldfilter
        Get
            If _PassThroughFilter Is Nothing Then Return False
            Return _PassThroughFilter.HasFilter
        End Get
    End Property
End Class
End Namespace
