' Wraps one printer connection and owns a LocalClient socket, a Printque and an ESC/POS byte
' builder. AddToQue sends a message to the queue when the output type is Printer, and otherwise
' prints it at once. Print connects, builds the bytes, sends them and closes the socket each time.
' BuildMessage wraps the PrintBuilder text in init, tab, line-spacing, feed and cut commands, or
' uses the raw text for file output. Start and Close start and stop the queue only for Printer
' output.
Imports TCommSettings2
Imports NMDAL2

Imports NMApp.Devices
Imports SQLLib.Serv
Imports ADebug
Imports CR.Bytes
Namespace Products
Public Class nmConSocket

    Private _nmcon As DAL.OBJ.NMConnection
    Friend _sock As LocalClient


    Friend PTranslate As PrinterTanslate
    ''' <summary>
    ''' Unlike Print, this neither connects nor closes the socket.
    ''' </summary>
    Friend Sub SendBytes(bh As ByteHelper, bshuouldawait As Boolean)
        _sock.SendBuff(New ByteAppender(bh.Bytes), bshuouldawait)
    End Sub

    Friend ReadOnly Property IsRunning As Boolean
        Get
            Return _Printque.IsRunning
        End Get
    End Property

    Public Sub New(nmcon As DAL.OBJ.NMConnection)

        _nmcon = nmcon
        _sock = New LocalClient(nmcon, Me)
        _nmcon.WaitforReadONConnect = False
        PTranslate = New PrinterTanslate

    End Sub
    Friend Sub Start()
        If nmcon.OutputType = NMApp.Product.Printing.OutPutTypes.Printer Then
            _Printque.Start()

        End If
    End Sub

    Friend ReadOnly Property queprint As Printque
        Get
            Return _Printque
        End Get
    End Property

    ''' <summary>
    ''' The field initialiser creates this queue before the constructor body sets _nmcon.
    ''' </summary>
    Private _Printque As New Printque(Me)

    Public Property nmcon() As DAL.OBJ.NMConnection
        Get
            Return _nmcon
        End Get
        Set(value As DAL.OBJ.NMConnection)
            _nmcon = value

        End Set
    End Property
    Public Property sock() As LocalClient
        Get
            Return _sock
        End Get
        Set(value As LocalClient)
            _sock = value

        End Set
    End Property
    Friend Sub AddToQue(cm As DAL.OBJ.CurrentMessage)
        If nmcon.OutputType = NMApp.Product.Printing.OutPutTypes.Printer Then

            _Printque.AddtoQue(cm)
        Else
            Print(cm)
        End If
    End Sub

    Friend Function Print(cm As DAL.OBJ.CurrentMessage) As Boolean

        ' Each print opens its own connection and closes it afterwards, both after sending and
        ' when building fails.
        If _sock.Connect Then
            Dim bs = BuildMessage(cm)
            If bs Is Nothing Then
                _sock.Close()
                Return False
            End If
            _sock.SendBuff(New ByteAppender(bs), False)

            _sock.Close()

            DebugBase.Current?.DebugWrite(cm.DebugName & " printed ")
            Return True

        Else

            Return False

        End If

    End Function

    Private Function BuildMessage(cm As DAL.OBJ.CurrentMessage) As Byte()

        Dim bh As New ByteHelper
        Dim s As String = ""
        Try
            ' If building fails, nothing is returned and nothing is sent.
            s &= PrintBuilder.Inst.BuildPrintData(cm)

        Catch ex As Exception
            DebugBase.Current?.WriteEX("", ex)
            Return Nothing

        End Try


        If nmcon.OutputType = NMApp.Product.Printing.OutPutTypes.FileOut Then
            bh.Append(s)
        Else


            bh.Append(PTranslate.Init())
            ' The tab positions 2 and 17 line up the tab that PrintBuilder puts between name and
            ' value. Line spacing is then set to 77, and six lines are fed before the cut.
            PTranslate.SetTabPositions(bh, 2, 17)
            PTranslate.SetLineSpacing(bh, 77)
            bh.Append(s)

            PTranslate.FeedPaper(bh, 6)
            bh.Append(PTranslate.CutPaper())

        End If

        Return bh.Bytes
        '1B 40 ` 1B "D" 02 11 00 
    End Function

    Friend Sub Close()

        ' Only Printer output has a queue to stop; the socket is closed in every case.
        If _nmcon.OutputType = NMApp.Product.Printing.OutPutTypes.Printer Then
            _Printque.StopMe()

        End If

        _sock.Close()

    End Sub

    Private _lastConStatus As ActionResult = ActionResult.OK
    ''' <summary>
    ''' This stays False until the first save, so the first call saves even when the status equals
    ''' the initial OK.
    ''' </summary>
    Private _conStatusSaved As Boolean = False
    Friend Sub SetConnectionStatus()
        ' Saves on the first call and after that only on a change.
        If Not _conStatusSaved OrElse _lastConStatus <> _nmcon.ConnectionStatus Then
            _conStatusSaved = True
            _lastConStatus = _nmcon.ConnectionStatus
            DAL.OBJ.NMConnection.DB.SaveObjectOneProperty(_nmcon, DAL.OBJ.NMConnection.Prop.ConnectionStatus)
        End If
    End Sub

    Friend Sub SetPrinterStatusSave(printerstatus As String)
        ' Only a change is stored, and it is saved only when a child printer record exists.
        ' Otherwise the value is updated in memory alone.
        If _nmcon.PrinterStatus <> printerstatus Then
            _nmcon.PrinterStatus = printerstatus
            If _nmcon.ProdPrinter_Child IsNot Nothing Then DAL.OBJ.ProdPrinter.DB.SaveObject(_nmcon.ProdPrinter_Child)
        End If
    End Sub

End Class
End Namespace
