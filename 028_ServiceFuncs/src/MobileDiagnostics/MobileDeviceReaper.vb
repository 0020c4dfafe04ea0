Imports DAL.OBJ
Imports NMApp

Namespace MobileDiagnostics
''' <summary>The periodic garbage collector for dead MOBILE tokens. A token is only cleared when Firebase itself
''' reports it as dead; the backend's own doubt never clears one.
''' </summary>
''' <remarks>A probe that fails, throws, or cannot be answered is treated as ALIVE and the device is left alone.
''' </remarks>
Public Class MobileDeviceReaper
    ''' <summary>First sweep comes 2 min after start, then every 6 h.</summary>
    Private Const FirstRunDelayMs As Integer = 2 * 60 * 1000
    ''' <summary>
    ''' 6 h is 21,600,000 ms, well within Integer range.
    ''' </summary>
    Private Const IntervalMs As Integer = 6 * 60 * 60 * 1000

    Private _logger As DebugSettings.IDebugBase
    Private _thread As Threading.Thread
    Private _stopping As Boolean = False

    Public Sub New(logger As DebugSettings.IDebugBase)
        _logger = logger
    End Sub

    ''' <summary>
    ''' Logger failures are swallowed so that logging can never break a sweep or end the loop.
    ''' </summary>
    Private Sub Write(msg As String)
        Try
            If _logger IsNot Nothing Then
                _logger.DebugWrite(msg)
            End If
        Catch
        End Try
    End Sub

    Public Sub StartMe()
        Try
            _thread = New Threading.Thread(AddressOf Loopme)
            ' A background thread does not keep the process alive at shutdown.
            _thread.IsBackground = True
            _thread.Name = "MobileDeviceReaper"
            _thread.Start()
            Write("MOBILE_REAPER started - first sweep in " & (FirstRunDelayMs \ 1000) & "s, then every " & (IntervalMs \ (60 * 60 * 1000)) & "h")
        Catch ex As Exception
            Write("MOBILE_REAPER failed to start - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This only sets the flag. The loop notices within about 1 s during the first wait, or 2 s
    ''' between sweeps. A sweep already running finishes first.
    ''' </summary>
    Public Sub StopMe()
        _stopping = True
    End Sub

    ''' <summary>Runs in its own thread (StartMe started it). Waits FirstRunDelayMs, then sweeps and waits IntervalMs in
    ''' 1-second / 2-second slices so it can stop promptly. A sweep that throws is logged and the loop carries on.
    ''' </summary>
    Private Sub Loopme()
        Dim waited As Integer = 0
        While Not _stopping
            Threading.Thread.Sleep(1000)
            waited += 1000
            ' 120 one-second slices make up the 2 min first wait.
            If waited >= FirstRunDelayMs Then Exit While
        End While

        While Not _stopping
            Try
                SweepOnce()
            Catch ex As Exception
                Write("MOBILE_REAPER sweep threw - " & ex.Message)
            End Try
            Dim slept As Integer = 0
            ' 10,800 two-second slices make up the 6 h interval.
            While Not _stopping AndAlso slept < IntervalMs
                Threading.Thread.Sleep(2000)
                slept += 2000
            End While
        End While
    End Sub

    ''' <summary>One full pass over the mobile rows.</summary>
    ''' <returns>How many devices this pass CLEARED.</returns>
    Public Function SweepOnce() As Integer
        Dim probe As New FirebaseProbe()

        ' An empty string means the credentials loaded; any other value is the reason. When a
        ' sweep is skipped, no row is touched.
        Dim cred As String = probe.LoadCredentials("", Nothing)
        If cred <> "" Then
            Write("MOBILE_REAPER skipped - no Firebase credentials (" & cred & ")")
            Return 0
        End If

        Dim authIssue As String = probe.Authenticate()
        If authIssue <> "" Then
            Write("MOBILE_REAPER skipped - Firebase auth unavailable (" & authIssue & ")")
            Return 0
        End If

        ' The list is also empty when the device query fails, because TokenHoldingMobileDevices
        ' logs the error and returns what it has.
        Dim candidates As List(Of ServiceDevice) = TokenHoldingMobileDevices()
        If candidates.Count = 0 Then
            Write("MOBILE_REAPER nothing to check - no mobile device holds a token")
            Return 0
        End If

        Dim cleared As Integer = 0
        Dim stillLive As Integer = 0
        Dim leftAlone As Integer = 0

        For Each d As ServiceDevice In candidates
            Dim v As FirebaseProbe.TokenVerdict
            Try
                v = probe.ValidateToken(d.AppDeviceToken)
            Catch ex As Exception
                leftAlone += 1
                Write("MOBILE_REAPER dev=" & d.PrimaryKey & " '" & d.DeviceName & "' probe threw, LEAVING ALONE - " & ex.Message)
                Continue For
            End Try

            ' The order of these checks matters: a missing answer is handled before Ok is read,
            ' and Ok before the dead check.
            If v Is Nothing OrElse Not v.Answered Then
                leftAlone += 1
                Write("MOBILE_REAPER dev=" & d.PrimaryKey & " '" & d.DeviceName & "' no answer from FCM, LEAVING ALONE")
                Continue For
            End If

            If v.Ok Then
                stillLive += 1
                Continue For
            End If

            If IsDefinitelyDead(v) = False Then
                leftAlone += 1
                Write("MOBILE_REAPER dev=" & d.PrimaryKey & " '" & d.DeviceName & "' FCM refused but not as a dead token (status " & v.HttpStatus & "), LEAVING ALONE")
                Continue For
            End If

            Try
                ' The holder is looked up before the token is cleared, so the log can name them. A
                ' failed lookup gives "" and does not block the clear.
                Dim who As String = SignedInHolderDescription(CInt(d.PrimaryKey))
                d.AppDeviceToken = ""
                d.AppUserId = ""
                d.DeviceNumber = 0
                ' Each property is saved on its own. If one save throws, the saves before it stay
                ' written and the device is counted as left alone.
                ServiceDevice.DB.SaveObjectOneProperty(d, ServiceDevice.Prop.AppDeviceToken)
                ServiceDevice.DB.SaveObjectOneProperty(d, ServiceDevice.Prop.AppUserId)
                ServiceDevice.DB.SaveObjectOneProperty(d, ServiceDevice.Prop.DeviceNumber)
                cleared += 1
                Write("MOBILE_REAPER CLEARED dev=" & d.PrimaryKey & " '" & d.DeviceName &
                      "' - FCM says UNREGISTERED. This row had a token but no handset; it was " &
                      "presenting as a working device at sign-in." &
                      If(who = "", "", "  *** " & who & " ***"))
            Catch ex As Exception
                leftAlone += 1
                Write("MOBILE_REAPER dev=" & d.PrimaryKey & " could not be cleared - " & ex.Message)
            End Try
        Next

        Write("MOBILE_REAPER sweep done - checked=" & candidates.Count &
              " live=" & stillLive &
              " cleared=" & cleared &
              " leftalone=" & leftAlone)
        Return cleared
    End Function

    ''' <summary>FCM's definitive answers for a dead token: a 404 UNREGISTERED, or a 400 INVALID_ARGUMENT that is about
    ''' the token itself. Every other answer leaves the row alone.</summary>
    Private Function IsDefinitelyDead(v As FirebaseProbe.TokenVerdict) As Boolean
        ' A null body becomes "", which never matches, so the device is left alone. Upper-casing
        ' makes the matching case-insensitive.
        Dim body As String = If(v.RawBody, "").ToUpperInvariant()
        If v.HttpStatus = 404 AndAlso body.Contains("UNREGISTERED") Then Return True
        ' A 400 INVALID_ARGUMENT whose body names neither TOKEN nor REGISTRATION is about
        ' something else and is not treated as dead.
        If v.HttpStatus = 400 AndAlso body.Contains("INVALID_ARGUMENT") Then
            If body.Contains("TOKEN") OrElse body.Contains("REGISTRATION") Then Return True
        End If

        Return False
    End Function

    ''' <summary>Every device that is mobile (13) AND has a token that looks usable.</summary>
    Private Function TokenHoldingMobileDevices() As List(Of ServiceDevice)
        Dim l As New List(Of ServiceDevice)
        Try
            ' If listing throws partway through, the devices gathered so far are still returned.
            For Each d As ServiceDevice In ServiceDevice.DB.GetAllDevicesandConParent()
                If d.DeviceType = DeviceTypes.Mobile AndAlso MobileTokenRules.IsUsable(d.AppDeviceToken) Then l.Add(d)
            Next
        Catch ex As Exception
            Write("MOBILE_REAPER could not list devices - " & ex.Message)
        End Try
        Return l
    End Function

    ''' <summary>Looks for a signed-in (4) attendant whose Devices list holds this device's key as its 6th value, so the
    ''' log can name them after the device is cleared.</summary>
    Private Function SignedInHolderDescription(devicePk As Integer) As String
        Try
            Dim dt As DataTable = ServiceDevice.DB.GetDataTableFromsql(
                "SELECT ISNULL(u.NMUserName,'?') AS Attendant, ISNULL(uau.Devices,'') AS Devices " &
                " FROM UserAvailUpdates uau " &
                " LEFT JOIN NMUsers u ON u.NMUser_ID = uau.NMUser_ID" &
                " WHERE uau.LoginStatus = " & CInt(NMApp.Users.LoginStatus.Logged_In))
            If dt Is Nothing Then Return ""
            For Each r As DataRow In dt.Rows
                ' Devices is comma-separated, and index 5 is the sixth value. For example,
                ' "a,b,c,d,e,42" matches device 42. Rows with fewer than six values, or a blank or
                ' non-numeric sixth value, are skipped.
                Dim fields() As String = r("Devices").ToString().Split(","c)
                If fields.Length > 5 Then
                    Dim d As String = fields(5).Trim()
                    If d <> "" AndAlso IsNumeric(d) AndAlso CInt(d) = devicePk Then
                        ' Only the first matching attendant is named.
                        Return r("Attendant").ToString() & " IS SIGNED IN HOLDING THIS DEVICE and will now receive nothing - sign them out and back in on the registered handset"
                    End If
                End If
            Next
        Catch
        End Try
        ' Any query failure also ends up here, so the log line simply omits the holder.
        Return ""
    End Function
End Class
End Namespace
