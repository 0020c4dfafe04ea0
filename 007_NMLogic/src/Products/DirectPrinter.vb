' Routes print messages to printer connections. A single lazily created instance keeps a
' dictionary of nmConSocket objects keyed by connection primary key. InitRefresh fills the
' dictionary from the database and Start starts the sockets. PrintMessage marks a message as sent
' and hands it to the socket whose key equals its PrinterConnectId, and ShouldPrint lets callers
' test that route first. InitRefresh must run before Start or PrintMessage, because the dictionary
' is empty until then. Close shuts every socket and empties the dictionary, so a later InitRefresh
' rebuilds all entries.
Imports NMApp


Namespace Products
Public Class DirectPrinter
    Implements DAL.OBJ.CurrentMessage.IPrinter

    ''' <summary>
    ''' Created on the first read of Inst and reused after that.
    ''' </summary>
    Private Shared _inst As DirectPrinter
    ''' <summary>
    ''' Keys are NMConnection.PrimaryKey values, matched against CurrentMessage.PrinterConnectId in
    ''' PrintMessage and ShouldPrint.
    ''' </summary>
    Dim _dict As New Generic.Dictionary(Of Integer, nmConSocket)
    Private _si As DAL.OBJ.SiteInfo

    Public Shared ReadOnly Property Inst As DirectPrinter
        Get
            If _inst Is Nothing Then _inst = New DirectPrinter
            Return _inst
        End Get
    End Property
    Private Sub New()
        ' Hardware output is on by default; when it is False, PrintMessage only writes a debug
        ' line.
        Me.SendToHardware = True
    End Sub


    Public Sub InitRefresh(Optional logger As DebugSettings.IDebugWriter = Nothing) Implements DAL.OBJ.CurrentMessage.IPrinter.InitRefresh
        ' The print item list is reloaded first, so the text layout follows the current database
        ' rows.
        PrintBuilder.Inst.InitRefresh()
        _si = DAL.OBJ.SiteInfo.DB.GetSiteInfo
        Dim l = DAL.OBJ.NMConnection.DB.GetNMConnectionsandPrinters
        Dim obj As nmConSocket
        For Each nmcon In l
            ' A key already present keeps its existing socket, so a repeated refresh adds new
            ' connections but never replaces or removes one.
            If _dict.ContainsKey(nmcon.PrimaryKey) = False Then
                obj = New nmConSocket(nmcon)
                _dict.Add(nmcon.PrimaryKey, obj)
            End If
        Next

    End Sub

    Public Sub Start()
        For Each obj In _dict.Values
            obj.Start()
        Next
    End Sub

    ''' <summary>
    ''' Builds an unsaved message with fixed test values, sets the given connection on its product
    ''' category, and passes it to PrintMessage.
    ''' </summary>
    Public Sub PrintTestCm(nmcon As DAL.OBJ.NMConnection)

        Dim useravail As New DAL.OBJ.UserAvailable
        Dim nmusr As New DAL.OBJ.NMUser
        nmusr.NMUserName = "Test User"
        useravail.NMUser_Parent = nmusr
        Dim Prod As New DAL.OBJ.Product
        Prod.ProductName = "Test Product"

        Dim cat As New DAL.OBJ.ProdCategory
        cat.CategoryName = " Test Category"
        Prod.ProdCategory_Parent = cat



        cat.NMConnection_Parent = nmcon

        Dim Notif As New DAL.OBJ.NotifyEvent
        Notif.NotName = "Test Event"

        Dim cm As New DAL.OBJ.CurrentMessage
        cm.UserAvailable_Parent = useravail
        cm.Product_Parent = Prod
        cm.Time_Received = DateAndTime.Now
        cm.Zone_Parent = New DAL.OBJ.Zone
        cm.Zone_Parent.ZoneName = "Test Zone"
        cm.ZoneSequence_Parent = New DAL.OBJ.ZoneSequence
        cm.ZoneSequence_Parent.SequenceName = "Test Sequence"
        cm.Machine_IDString = "1"
        cm.MemberName = "Test Member"
        cm.MemberGroup_Parent = New DAL.OBJ.MemberGroup
        cm.MemberGroup_Parent.GroupName = "Test Tier"
        cm.Memberid = "1234567"

        PrintMessage(cm)
    End Sub
    Public Sub PrintMessage(cm As DAL.OBJ.CurrentMessage) Implements DAL.OBJ.CurrentMessage.IPrinter.PrintMessage


        ' This is set before the lookup, so the message counts as sent even when no socket matches
        ' or hardware output is off. ShouldPrint then returns False for it.
        cm.WasSentToPrinter = True

        Dim idx = cm.PrinterConnectId
        ' An id with no socket is dropped without any log entry.
        If _dict.ContainsKey(idx) Then

            If Me.SendToHardware Then
                _dict(idx).AddToQue(cm)

            Else
                ADebug.DebugBase.Current?.DebugWrite(cm.DebugName & " not printed")

            End If


        End If


    End Sub


    Public Property SendToHardware As Boolean Implements DAL.OBJ.CurrentMessage.IPrinter.SendToHardware

    Public Sub Close() Implements DAL.OBJ.CurrentMessage.IPrinter.Close
        ' A socket that throws is logged and the loop goes on to close the rest. The
        ' dictionary is then cleared.
        For Each obj In _dict.Values
            Try
                obj.Close()
            Catch ex As Exception
                ADebug.DebugBase.Current?.DebugWrite(ex.ToString())
            End Try
        Next

        _dict.Clear()
    End Sub

    Public ReadOnly Property PrintTiming As NMApp.Product.Printing.PrintTiming Implements DAL.OBJ.CurrentMessage.IPrinter.PrintTiming
        Get
            ' Without site info, for example before InitRefresh, the timing falls back to
            ' OnPayment.
            If Me._si IsNot Nothing Then Return Me._si.PrintTiming Else Return NMApp.Product.Printing.PrintTiming.OnPayment

        End Get
    End Property

    ''' <summary>
    ''' Returns True only when the message is unsent, has a non-zero printer id, has a timing equal
    ''' to pt, and a socket exists for that id. For example, pt OnPayment with a message timed
    ''' otherwise gives False.
    ''' </summary>
    Public Function ShouldPrint(pt As NMApp.Product.Printing.PrintTiming, cm As DAL.OBJ.CurrentMessage) As Boolean Implements DAL.OBJ.CurrentMessage.IPrinter.ShouldPrint
        If cm.WasSentToPrinter = False Then
            Dim id = cm.PrinterConnectId
            If id <> 0 Then
                If pt = cm.PrintTiming Then

                    If _dict.ContainsKey(id) Then Return True
                End If

            End If
        End If



        Return False
    End Function
End Class

End Namespace
