' Holds three pieces of service logic that work alongside each other. Registration checks the
' site's registration status, emails a status message when it changes or on certain startup
' failures, and tells the service whether to keep running. PKStringDRQue is a synchronized queue
' of strings or data rows tagged with a connection key, filled by producers and drained in batches
' by GetMessages. UALogic decides whether a user may take a call. It builds an OnlineChecker from
' the user's comma-separated device list and combines that device check with break, log-out and
' current-message state for each escalation target type.
Imports DAL.OBJ
Imports DebugSettings
Imports DORMERIX.Email
Imports DormerixInts
Imports NMApp
Imports NMLogic.JRC
Imports NMLogic.LogicServiceFuncs
Imports NMLogic.Messaging
Imports NMLogic.WelleRex
Imports NMLogic.WelleRex.TecCreate
Imports System.IO
Imports UpgraderApp.Registration
Imports GPI.Email

Partial Public Class ServiceBase
    Implements IRegGrandparent

#Region "Registration"
    Public Class Registration
        ''' <summary>
        ''' Shared instance created on first read of Inst. The public constructor still allows
        ''' separate instances, which do not share it.
        ''' </summary>
        Private Shared _inst As Registration
        Public Sub New()


        End Sub
        Public Shared ReadOnly Property Inst As Registration
            Get
                If _inst Is Nothing Then
                    _inst = New Registration
                End If
                Return _inst
            End Get
        End Property
        Public Class RegistrationException
            Inherits Exception
            ''' <summary>
            ''' The exception message is the registration result's ResultString, so callers catching
            ''' it see the readable status.
            ''' </summary>
            Public Sub New(ByVal rb As ResultandBuff)
                MyBase.New(rb.ResultString)
            End Sub
        End Class

        ''' <summary>
        ''' A changed result always produces exactly one email. An unchanged result re-sends on
        ''' startup for SiteNotRegistered or RegistrationFileFail, and on every check for
        ''' ServiceAccessFail.
        ''' </summary>
        Private Sub checklastandSend(ByVal rb As ResultandBuff, ByVal svc As ServiceBase, ByVal bonstartup As Boolean)
            If rb.ResultChanged Then
                Sendemail(rb, svc, bonstartup)

            Else
                If bonstartup AndAlso (rb.Result = RegistrationResult.SiteNotRegistered Or rb.Result = RegistrationResult.RegistrationFileFail) Then
                    Sendemail(rb, svc, bonstartup)
                End If
                'if service is restarting for either of these reasons - resend the message.
                If rb.Result = RegistrationResult.ServiceAccessFail Then
                    Sendemail(rb, svc, bonstartup)
                End If
            End If

        End Sub
        Private Sub Sendemail(ByVal rb As ResultandBuff, ByVal svc As ServiceBase, ByVal bonstartup As Boolean)
            ' All failures, including email building and sending, are caught and written to DF, so
            ' a mail problem never interrupts the registration check that called this.
            Try

                Dim rm = New RegMessage(rb, bonstartup)
                Dim res As String = ""
                NMEmailBuilder.Inst.SendEmail(rm, res)
                ' A non-empty res from SendEmail is written to the debug log. An empty one is not
                ' logged.
                If res <> "" Then
                    DF.DebugWrite("sending registration message" & res)
                End If

            Catch ex As Exception
                DF.WriteEX("", ex)
            End Try
        End Sub
        ''' <summary>
        ''' returns true if service should run.  False if fail on startup
        ''' </summary>
        ''' <param name="bonstartup"></param>
        ''' <param name="svc"></param>
        ''' <returns></returns>
        Public Function CheckRegistration(ByVal bonstartup As Boolean, ByVal svc As ServiceBase) As Boolean
            ' The returned result carries WasChecked, the result code, whether it changed and
            ' debug text. Only a checked result updates _regFail.
            Dim lastResult = TecCreate.Inst.GetRegistrationResult(svc.DateGetter,
               TecCreate.ResultTypes.FullService, bonstartup, "")
            If lastResult.WasChecked Then
                checklastandSend(lastResult, svc, bonstartup)

                DF.DebugWrite("Registration checked " & lastResult.DebugInfo)
                ' SiteNotRegistered and backdateingRejection behave the same way: on startup they
                ' throw RegistrationException so the service does not start, and otherwise they
                ' return False.
                Select Case lastResult.Result
                    Case RegistrationResult.SiteNotRegistered, RegistrationResult.backdateingRejection
                        _regFail = True
                        If bonstartup Then
                            DF.DebugWrite(lastResult.DebugInfo)
                            Throw New RegistrationException(lastResult)
                        Else
                            Return False
                        End If
                    ' RegistrationFileFail also throws on startup. Otherwise it returns False,
                    ' matching the cases above.
                    Case RegistrationResult.RegistrationFileFail
                        _regFail = True
                        If bonstartup Then
                            DF.DebugWrite("Registration File Error ")
                            Throw New RegistrationException(lastResult)
                        End If
                        Return False
                    ' Every other result code, including ServiceAccessFail, counts as passing and
                    ' clears _regFail.
                    Case Else
                        _regFail = False
                        Return True
                End Select

            Else
                ' When no check was made this time, the answer comes from the last checked result.
                ' A previous failure keeps returning False until a later check passes.
                Return Not _regFail
            End If
        End Function
        Public Class RegMessage
            Implements GPI.Email.IMessage

            Private _rb As ResultandBuff
            Private _bonstartup As Boolean
            Private reg As New Registry
            Sub New(ByVal rb As ResultandBuff, ByVal bonstartup As Boolean)
                _rb = rb
                _bonstartup = bonstartup
            End Sub

            ''' <summary>
            ''' The only recipient is the registration address held by Registry. Callers cannot set
            ''' recipients; the setter throws.
            ''' </summary>
            Public Property Destinations As List(Of String) _
            Implements GPI.Email.IMessage.Destinations
                Get
                    Return New List(Of String) From {reg.SoftwareRegistrationEmail}
                End Get
                Set(value As List(Of String))
                    Throw New NotImplementedException
                End Set
            End Property

            Public Property Subject As String _
                Implements GPI.Email.IMessage.Subject
                Get
                    Return _rb.Sitename & " Registration Status"
                End Get
                Set(value As String)
                    Throw New NotImplementedException
                End Set
            End Property

            Public Property Body As String _
                 Implements GPI.Email.IMessage.Body
                Get
                    Dim sbody = ""
                    ' The startup body adds the error text SError. Both forms end with the
                    ' result's debug info, so a startup mail for a site "A" reads "A attempted to
                    ' start service. Current registration status is now ..." followed by SError
                    ' and the debug info.
                    If _bonstartup Then
                        sbody &= _rb.Sitename & " attempted to start service. Current registration status is now " & _rb.ResultString & vbCrLf
                        sbody &= _rb.SError
                        sbody &= vbCrLf
                    Else
                        sbody &= _rb.Sitename & " Current registration status is now " & _rb.ResultString & vbCrLf & vbCrLf

                    End If
                    sbody &= " Debug Info " & _rb.DebugInfo
                    Return sbody
                End Get
                Set(value As String)
                    Throw New NotImplementedException
                End Set
            End Property

            Public Property MessageSent As Boolean _
                Implements GPI.Email.IMessage.MessageSent

            ''' <summary>
            ''' Each read returns a new empty list and the setter discards its value, so a
            ''' registration mail never carries attachments.
            ''' </summary>
            Public Property LstAtachmentObjects As List(Of GPI.Email.IAttachmentCreator) _
                Implements GPI.Email.IMessage.LstAtachmentObjects
                Get
                    Return New List(Of GPI.Email.IAttachmentCreator)
                End Get
                Set(value As List(Of GPI.Email.IAttachmentCreator))

                End Set
            End Property

        End Class

    End Class
#End Region

#Region "Pas through que"
    ''' <summary>
    ''' queue of string messages or data rows, each with the pk of its connection
    ''' </summary>
    Public Class PKStringDRQue
        ''' <summary>
        ''' Replaced in the constructor; all queue work goes through syncExportQue, the synchronized
        ''' wrapper over exportQue.
        ''' </summary>
        Private exportQue As New Queue
        Private syncExportQue As New Queue
        Public Class PKStringDR
            Public MSG As String
            Public ConPK As Integer
            Public dr As DataRow
            Sub New(ByVal msg As String, ByVal conpk As Integer)
                Me.MSG = msg
                Me.ConPK = conpk

            End Sub
            Sub New(ByVal dr As DataRow, ByVal conpk As Integer)
                Me.dr = dr
                Me.ConPK = conpk

            End Sub
        End Class
        Sub New()
            exportQue = New Queue
            ' Queue.Synchronized makes each Enqueue, Dequeue and Count call thread-safe, so
            ' producers on other threads can add while the main thread drains.
            syncExportQue = Queue.Synchronized(exportQue)
        End Sub
        Public Sub AddMessage(ByVal msg As String, ByVal nmPk As Integer)
            syncExportQue.Enqueue(New PKStringDR(msg, nmPk))
        End Sub
        ''' <summary>
        ''' queues a datarow to be processed.
        ''' </summary>
        ''' <param name="dr"></param>
        ''' <param name="nmPk">the connection pk for this message.  Sent by the service that will process on main thread</param>
        Public Sub AddMessage(ByVal dr As DataRow, ByVal nmPk As Integer)
            syncExportQue.Enqueue(New PKStringDR(dr, nmPk))
        End Sub
        ''' <summary>
        ''' Appends up to Maxcount items in arrival order and leaves the rest queued. With 5 queued
        ''' and Maxcount 3, three are added and two remain. Because the count test comes after the
        ''' first add, a Maxcount of 0 or less still takes one item when the queue is not empty.
        ''' </summary>
        Public Sub GetMessages(ByVal lst As List(Of PKStringDR), ByVal Maxcount As Integer)
            Dim icount = 0
            Do While syncExportQue.Count > 0
                lst.Add(syncExportQue.Dequeue)
                icount += 1
                If icount >= Maxcount Then Exit Do
            Loop

        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return syncExportQue.Count
            End Get
        End Property
    End Class
#End Region

#Region "NEW user reserve"
    Partial Public Class UALogic
        Inherits UserAvailable

        Public Class OnlineChecker
            Private _serviceDeviceDict As New Dictionary(Of ConnectionTargets, SDeviceInfo)

            ''' <summary>
            ''' Rebuilds the device map from a comma-separated list of device keys. Non-numeric
            ''' entries are skipped, and each connection target keeps only the first device in the
            ''' list that maps to it. For "5,x,7", where 5 and 7 share a target, only device 5 is
            ''' kept, with index 0.
            ''' </summary>
            Friend Sub SetDeviceList(_Devices As String, parent As UALogic)
                _serviceDeviceDict.Clear()

                'now with handheld there may be multiples of some types of devices.
                'we need to ensure that the device chosen is in fact connected.

                Dim items = _Devices.Split(","c)
                Dim _sdevice As ServiceDevice = Nothing
                For i = 0 To items.Count - 1
                    If IsNumeric(items(i)) Then
                        _sdevice = Nothing
                        ' The live OnlineDeviceHandler2 copy is preferred. The database is read
                        ' only when that handler is missing or does not know the key.
                        If SB._Userhandler.OnlineDeviceHandler2 IsNot Nothing Then
                            _sdevice = SB._Userhandler.OnlineDeviceHandler2.GetServiceDevice(CInt(items(i)))
                        End If
                        ' A key found in neither place is ignored, so a deleted device simply
                        ' drops out of the check.
                        If _sdevice Is Nothing Then _sdevice = ServiceDevice.DB.GetOneByPk(CInt(items(i)))
                        If _sdevice IsNot Nothing Then
                            Dim trg = DeviceHelper.GetConnectionTargets(_sdevice.DeviceType)
                            If Not _serviceDeviceDict.ContainsKey(trg) Then
                                _serviceDeviceDict.Add(trg, New SDeviceInfo(_sdevice, i, trg, parent))
                            End If
                        End If
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Adds this user's device for each target to a shared per-target list, creating the
            ''' list the first time a target is seen. Each device gets a fresh TestOnlineStatus,
            ''' which callers fill in before calling CompareResults.
            ''' </summary>
            Public Sub AddToDictionary(dict As Dictionary(Of ConnectionTargets, List(Of ISDevicInfo)))
                For Each trg In _serviceDeviceDict.Keys
                    Dim slst As List(Of ISDevicInfo)
                    If Not dict.ContainsKey(trg) Then
                        slst = New List(Of ISDevicInfo)
                        dict.Add(trg, slst)
                    Else
                        slst = dict(trg)
                    End If
                    Dim OB = _serviceDeviceDict(trg)
                    OB.CreatNewOnlineStatus()
                    slst.Add(OB)
                Next

            End Sub
            ''' <summary>
            ''' Folds each device's test status into its current status. Devices that never got a
            ''' test status through AddToDictionary are left unchanged.
            ''' </summary>
            Public Sub CompareResults()
                For Each sd In _serviceDeviceDict.Values
                    sd.CompareResults()
                Next
            End Sub

            ''' <summary>
            ''' True as soon as any device is online, does not require being online, or ignores
            ''' online status. With no devices, or none passing, the function ends without a return
            ''' and gives False, so a user with an empty or unmatched device list cannot take calls.
            ''' </summary>
            Public Function AllowUserToTakeCall() As Boolean
                For Each sd In _serviceDeviceDict.Values
                    If sd.CurrentStatus.IsOnline Then
                        Return True
                    Else
                        If Not sd.CurrentStatus.IsOnlineRequired Then Return True
                        If sd.sd.IgnoreOnlineStatus Then Return True
                    End If
                Next

            End Function
        End Class
        Private _onlinChecker As New OnlineChecker
        Public ReadOnly Property OLChecker As OnlineChecker
            Get
                Return _onlinChecker
            End Get
        End Property

        ''' <summary>
        ''' Both this method and the Devices setter store the string and rebuild the checker,
        ''' keeping the device map in step with _Devices.
        ''' </summary>
        Public Overrides Sub SetDevicestring(str As String)
            _Devices = str
            _onlinChecker.SetDeviceList(str, Me)
        End Sub
        ''' <summary>
        ''' all device ID comma delimited string
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Property Devices As String
            Get
                Return _Devices
            End Get
            Set(value As String)
                _Devices = value
                _onlinChecker.SetDeviceList(value, Me)
            End Set
        End Property

        Public Overrides ReadOnly Property GetTypeLookup As Type
            Get
                Return GetType(UserAvailable)
            End Get
        End Property


        ''' <summary>
        ''' The device check runs first, so a user whose devices all fail it is rejected for every
        ''' escalation type.
        ''' </summary>
        Protected Overrides Function CheckAvaiable(cm As CurrentMessage, _
                                                  esc As Escalation, _
                                                  serviceDeviceFinder As IServiceDeviceFinder) As Boolean


            If _onlinChecker.AllowUserToTakeCall = False Then Return False

            ' A reserving escalation needs no break, no pending break, no log-out after the call
            ' and no current messages. A user who passes the first three but is busy only with
            ' messages is flagged on the message as logged in but busy, and False is returned.
            If esc.ShouldReserve = ShouldReserve.Yes Then
                If _Break_Parent Is Nothing And BreakIsPending = False And Log_Out_After_Call = False _
                    Then

                    If Not HasCurrentMessages Then
                        Return True
                    Else
                        cm.UserLoggedInButBusy = True
                    End If
                End If
                Return False
            Else

                ' The non-reserving Is_User_Available case ignores Log_Out_After_Call. When it
                ' fails it falls through to the final return False. Target_Anyone and
                ' Next_Call_After accept any user who passed the device check.
                Select Case esc.UserTargetType
                    Case UserTargetType.Is_User_Available
                        If _Break_Parent Is Nothing And BreakIsPending = False Then
                            If Not HasCurrentMessages Then
                                Return True
                            End If
                        End If

                    Case UserTargetType.Target_Anyone
                        Return True

                    Case UserTargetType.Target_Reserved_User

                        ' A reserved-user escalation is accepted only when the message says this
                        ' is the same user.
                        Return cm.IsSameUser(Me)

                    Case UserTargetType.Next_Call_After
                        Return True
                    Case Else
                        Return False
                End Select
            End If


            Return False
        End Function

        Private Class NewSDeviceInfo
            Implements ISDevicInfo
            Private _OnlineStatus As IOnlineStatus
            Public Property sd As ServiceDevice _
                Implements ISDevicInfo.sd
            Public Property Target As ConnectionTargets _
                Implements ISDevicInfo.Target
            Public Property TestOnlineStatus As IOnlineStatus Implements ISDevicInfo.TestOnlineStatus
                Get
                    Return _OnlineStatus
                End Get
                Set(value As IOnlineStatus)
                    _OnlineStatus = value
                End Set
            End Property
        End Class
        Partial Private Class SDeviceInfo
            Implements ISDevicInfo
            Public Property sd As ServiceDevice _
            Implements ISDevicInfo.sd

            ''' <summary>
            ''' Position of the device in the comma-separated device string, kept so callers can
            ''' relate it to the original list order.
            ''' </summary>
            Public Index As Integer

            Public Property Target As ConnectionTargets _
            Implements ISDevicInfo.Target
            Friend Property CurrentStatus As OStatusObject

            Public Property TestOnlineStatus As IOnlineStatus Implements ISDevicInfo.TestOnlineStatus

            Public Sub New(ByVal sd As ServiceDevice, ByVal index As Integer,
                           ByVal target As ConnectionTargets, parent As UALogic)
                Me.sd = sd
                Me.Index = index
                Me.Target = target
                ' CurrentStatus is created once per device and lives as long as this object.
                ' TestOnlineStatus is replaced on each AddToDictionary pass and compared into it.
                CurrentStatus = New OStatusObject(False, True, parent)
            End Sub

            Public ReadOnly Property PK As Integer
                Get
                    Return sd?.PrimaryKey
                End Get
            End Property

            Public Sub CompareResults()
                ' Nothing is compared until CreatNewOnlineStatus has supplied a test status.
                If TestOnlineStatus IsNot Nothing Then CurrentStatus.CompareResulsesult(TestOnlineStatus)
            End Sub

            Public Sub CreatNewOnlineStatus()
                TestOnlineStatus = New OnlineStatusObject(False, True)
            End Sub

        End Class
    End Class
#End Region
End Class
