Imports DORMERIX
Imports DORMERIX.Objects
Imports NMApp
''' <summary>
''' Edits one mobile connection record, plus per-machine handset settings kept in this machine's
''' registry. The record goes to the database and the handset settings go to the registry, each with
''' its own error reporting.
''' </summary>
Public Class frmMobileConnectionEdit

    Private _oldnmcon As DAL.OBJ.NMConnection

    ''' <summary>
    ''' The form edits a clone. The caller's object changes only when Save copies the clone back
    ''' onto it.
    ''' </summary>
    Public Sub New(nmcon As DAL.OBJ.NMConnection)
        InitializeComponent()
        ' These assignments change the caller's object before it is cloned, so they stay even if
        ' the dialog is cancelled.
        nmcon.ConnectionType = NMApp.ConnectionType.Mobile
        nmcon.Target = NMApp.ConnectionTargets.Mobile
        nmcon.IsPassThroughSource = False

        ' A zero port counts as unset. It is defaulted here, before the clone, so both the editor
        ' and the loaded signature see 8000.
        If nmcon.RemotePort = 0 Then
            nmcon.RemotePort = 8000
        End If

        _oldnmcon = nmcon
        NMConnectionBindingSource.DataSource = nmcon.DBCloneMe
    End Sub

    Private Sub frmMobileConnectionEdit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' With no title-bar close button, the dialog normally ends through Save or Exit, and both
        ' of those set DialogResult.
        ControlBox = False
        LoadReminderFromRegistry()
    End Sub

    ' Settings that are per device, not per service, are read from this machine's registry.
    ' The labels here name the machine whose registry is being edited.
    ' The reminder interval. If the value cannot be read, the label says so.
    Private Sub LoadReminderFromRegistry()
        Try
            ' Each value has its own Try, so one unreadable value does not stop the others from
            ' loading.
            Dim reminderMs As Integer = NMApp.Registry.Inst.MobileReminderNotifyMs
            ReminderNotifyTextEdit.EditValue = reminderMs
            ItemForReminderNotify.Text = "Open Call Reminder (ms) on " & Environment.MachineName
            ReminderNotifyTextEdit.ToolTip = "How often a handset reminds an attendant they still have an open call." & vbCrLf &
                "Stored in the registry of THIS machine (" & Environment.MachineName & ")." & vbCrLf &
                "Only the SelbeNor server's value reaches a phone - editing this on a client PC has no effect." & vbCrLf &
                "0 or blank uses the " & 5000 & " ms default."
        Catch ex As Exception
            ItemForReminderNotify.Text = "Open Call Reminder (ms) - unavailable"
        End Try

        ' The vibrate length, same registry hive, same rules.
        Try
            Dim vibrateMs As Integer = NMApp.Registry.Inst.MobileReminderVibrateMs
            ReminderVibrateTextEdit.EditValue = vibrateMs
            ItemForReminderVibrate.Text = "Reminder Vibrate (ms) on " & Environment.MachineName
            ReminderVibrateTextEdit.ToolTip = "How long the handset buzzes on each open-call reminder." & vbCrLf &
                "Stored in the registry of THIS machine (" & Environment.MachineName & ")." & vbCrLf &
                "Only the SelbeNor server's value reaches a phone - editing this on a client PC has no effect." & vbCrLf &
                "0 or blank uses the " & 1000 & " ms default."
        Catch ex As Exception
            ItemForReminderVibrate.Text = "Reminder Vibrate (ms) - unavailable"
        End Try

        LoadHiddenTilesFromRegistry()
        LoadLogoutAndMotdFromRegistry()
        ' Captured AFTER the loads, so the dirty check on save compares like with like.
        ' See ConSignature().
        _conSignatureAsLoaded = ConSignature(GetConnection)
    End Sub

    ' The logout pin, the message of the day and the locked-phone alert screen.
    Private Sub LoadLogoutAndMotdFromRegistry()
        Try
            ' A missing PIN shows as blank, which the tooltip defines as no PIN.
            LogoutPinTextEdit.EditValue = If(NMApp.Registry.Inst.MobileLogoutPin, "")
            ItemForLogoutPin.Text = "Logout PIN on " & Environment.MachineName
            LogoutPinTextEdit.ToolTip = "Required before an attendant can sign a handset out. BLANK = no PIN, logout as today." & vbCrLf &
                "Stored in the registry of THIS machine (" & Environment.MachineName & ")." & vbCrLf &
                "A SPEED BUMP, NOT SECURITY: it is served over plain HTTP on the venue network to any" & vbCrLf &
                "device that asks, as a SHA-256 rather than in the clear. Four digits can be recovered" & vbCrLf &
                "from that hash instantly by anyone who tries. Do not reuse a PIN that matters."
        Catch ex As Exception
            ItemForLogoutPin.Text = "Logout PIN - unavailable"
        End Try

        Try
            _motdAsLoaded = If(NMApp.Registry.Inst.MobileMotdText, "")
            MotdMemoEdit.EditValue = _motdAsLoaded
            MotdSilentCheckEdit.Checked = False ' Never ticked on display - it is an action, not a state.
            ItemForMotd.Text = "Message of the Day on " & Environment.MachineName & " (rev " & NMApp.Registry.Inst.MobileMotdRevision & ")"
            MotdMemoEdit.ToolTip = "Shown to staff at sign-in. Blank shows nothing." & vbCrLf &
                "Each attendant sees a given message ONCE. Changing the text advances the revision," & vbCrLf &
                "which is what makes the handset show it again."
            MotdSilentCheckEdit.ToolTip = "Tick this to correct a typo WITHOUT re-showing the message to staff who have already" & vbCrLf &
                "seen it. Leaves the revision alone."
        Catch ex As Exception
            ItemForMotd.Text = "Message of the Day - unavailable"
        End Try

        Try
            LockedAlertCheckEdit.Checked = NMApp.Registry.Inst.MobileLockedAlertScreen
            LockedAlertCheckEdit.ToolTip = "When an alert arrives while the phone is LOCKED, the app covers its alert screen with" & vbCrLf &
                "a simple ""1 NEW CALL - press to unlock"" screen that takes the operator to the normal" & vbCrLf &
                "Android unlock prompt." & vbCrLf &
                "Staff have been treating a visible alert screen as an unlocked phone, pressing Accept" & vbCrLf &
                "or NFC Scan, getting no response, and leaving the alert sounding." & vbCrLf &
                "THE ALERT STILL SOUNDS AND IS STILL REPORTED AS SHOWN - this changes what is on the" & vbCrLf &
                "screen, nothing about alerting. The real alert screen is underneath, so ignoring the" & vbCrLf &
                "overlay behaves exactly as it does today." & vbCrLf &
                "Needs app version 1.95 or later; older handsets ignore it."
        Catch ex As Exception
            ItemForLockedAlert.Text = "Locked phone alert screen - unavailable"
        End Try
    End Sub

    Private _unknownTiles As New List(Of String) ' Values read from the registry that are not known tiles. Kept, not discarded - see LoadHiddenTilesFromRegistry().

    Private _motdAsLoaded As String = ""

    Private Sub LoadHiddenTilesFromRegistry()
        Try
            ItemForHiddenTiles.Text = "Hide App Tiles on " & Environment.MachineName
            HiddenTilesCheckedList.ToolTip = "TICKED = hidden on the handset. Nothing ticked shows every tile." & vbCrLf &
                "Stored in the registry of THIS machine (" & Environment.MachineName & ")." & vbCrLf &
                "Only the SelbeNor server's value reaches a phone." & vbCrLf &
                "Requires the service to be restarted before a handset sees a change."

            Dim stored As String = NMApp.Registry.Inst.MobileHiddenTiles
            If stored Is Nothing Then stored = ""

            ' Tiles this form does not know are kept aside, so a save passes them through unchanged.
            Dim known As New List(Of String)
            _unknownTiles.Clear()
            ' Entries are trimmed, blanks are skipped and repeats are dropped. Matching is exact
            ' and case-sensitive. For example, " A, ,A,zz" with only A known gives A ticked and zz
            ' kept aside.
            For Each part In stored.Split(","c)
                Dim tile As String = part.Trim()
                If tile.Length = 0 Then Continue For
                If Array.IndexOf(ServiceFuncs.MobileDiagnostics.MobileDiagListener.KnownTiles, tile) >= 0 Then
                    If Not known.Contains(tile) Then known.Add(tile)
                Else
                    If Not _unknownTiles.Contains(tile) Then _unknownTiles.Add(tile)
                End If
            Next

            ' The list is rebuilt in KnownTiles order, so a save writes the ticked tiles in that
            ' order, whatever order they were stored in.
            HiddenTilesCheckedList.Items.Clear()
            For Each tile In ServiceFuncs.MobileDiagnostics.MobileDiagListener.KnownTiles
                HiddenTilesCheckedList.Items.Add(tile, known.Contains(tile))
            Next

            If _unknownTiles.Count > 0 Then
                ItemForHiddenTiles.Text = "Hide App Tiles on " & Environment.MachineName &
                    " (+" & _unknownTiles.Count & " unrecognised, kept: " & String.Join(", ", _unknownTiles) & ")"
            End If
        Catch ex As Exception
            ItemForHiddenTiles.Text = "Hide App Tiles - unavailable"
        End Try
    End Sub

    ' Reports anything that did not actually land, rather than failing silently.
    Private Sub SaveReminderToRegistry()
        ' Collected and reported as ONE dialog at the end, not one dialog per value.
        Dim problems As New List(Of String)

        ' What was meant to be written, so it can be read back and checked. -1 / Nothing
        ' stay when a value was not written, so no read-back comparison is made for it.
        Dim reminderMsWanted As Integer = -1
        ' This holds the vibrate length that was written.
        Dim msWanted As Integer = -1
        Dim hiddenWanted As String = Nothing
        Dim pinWanted As String = Nothing
        Dim motdWanted As String = Nothing
        Dim motdRevWanted As Integer = -1

        ' The locked-phone alert overlay. Nullable so that "not written" and an explicit
        ' False are not confused.
        Dim lockedAlertWanted As Boolean? = Nothing

        ' The Open Call reminder interval
        Try
            Dim editedMs As Integer
            ' A value that is not a number is reported, and the registry keeps its previous value.
            If TryReadMs(ReminderNotifyTextEdit, editedMs) Then
                reminderMsWanted = editedMs
                NMApp.Registry.Inst.MobileReminderNotifyMs = editedMs
                ' SaveOne is keyed by the property name, so NameOf keeps the key in step if the
                ' property is renamed.
                NMApp.Registry.Inst.SaveOne(NameOf(NMApp.Registry.Inst.MobileReminderNotifyMs))
            Else
                problems.Add("Open Call Reminder (ms) - not a number, left unchanged")
            End If
        Catch ex As Exception
            problems.Add("Open Call Reminder (ms) - " & ex.Message)
        End Try

        ' The vibrate length, same machine hive.
        Try
            Dim vibrateMs As Integer
            If TryReadMs(ReminderVibrateTextEdit, vibrateMs) Then
                msWanted = vibrateMs
                NMApp.Registry.Inst.MobileReminderVibrateMs = vibrateMs
                NMApp.Registry.Inst.SaveOne(NameOf(NMApp.Registry.Inst.MobileReminderVibrateMs))
            Else
                problems.Add("Reminder Vibrate (ms) - not a number, left unchanged")
            End If
        Catch ex As Exception
            problems.Add("Reminder Vibrate (ms) - " & ex.Message)
        End Try

        ' The hidden tiles, written as one comma separated value.
        Try
            Dim toWrite As New List(Of String)
            For i As Integer = 0 To HiddenTilesCheckedList.Items.Count - 1
                If HiddenTilesCheckedList.Items(i).CheckState = CheckState.Checked Then
                    ' A null item value becomes "" before trimming.
                    toWrite.Add((HiddenTilesCheckedList.Items(i).Value & "").Trim())
                End If
            Next
            ' Re-emit the tiles this form does not know about, so a save does not clobber them.
            toWrite.AddRange(_unknownTiles)

            hiddenWanted = String.Join(",", toWrite)
            NMApp.Registry.Inst.MobileHiddenTiles = hiddenWanted
            NMApp.Registry.Inst.SaveOne(NameOf(NMApp.Registry.Inst.MobileHiddenTiles))
        Catch ex As Exception
            problems.Add("Hide App Tiles - " & ex.Message)
        End Try

        ' The logout PIN.
        Try
            ' The PIN is trimmed, so a PIN of only spaces is saved as blank, meaning no PIN.
            Dim pinEdited As String = (LogoutPinTextEdit.EditValue & "").Trim()
            NMApp.Registry.Inst.MobileLogoutPin = pinEdited
            NMApp.Registry.Inst.SaveOne(NameOf(NMApp.Registry.Inst.MobileLogoutPin))
            ' This is set only after both calls succeed. A failed write is then reported once,
            ' with no second read-back mismatch.
            pinWanted = pinEdited
        Catch ex As Exception
            problems.Add("Logout PIN - " & ex.Message)
        End Try

        ' The MOTD and its revision.
        Try
            ' The text is not trimmed, so a change that only adds or removes whitespace still
            ' counts as a change.
            Dim motdEdited As String = CStr((MotdMemoEdit.EditValue & ""))

            ' Advance the revision only on a change that is not a silent correction. A
            ' re-write of the same text does not advance it, so nothing re-shows. A silent
            ' correction writes whatever revision is already there, unchanged.
            Dim revision As Integer = NMApp.Registry.Inst.MobileMotdRevision
            ' Suppose "Hi" was loaded at rev 4. Saving "Hello" gives rev 5, or stays at 4 if
            ' silent is ticked. Saving "Hi" unchanged stays at 4.
            If motdEdited <> _motdAsLoaded AndAlso Not MotdSilentCheckEdit.Checked Then revision += 1

            NMApp.Registry.Inst.MobileMotdText = motdEdited
            NMApp.Registry.Inst.MobileMotdRevision = revision
            NMApp.Registry.Inst.SaveOne(NameOf(NMApp.Registry.Inst.MobileMotdText))
            NMApp.Registry.Inst.SaveOne(NameOf(NMApp.Registry.Inst.MobileMotdRevision))

            motdWanted = motdEdited
            motdRevWanted = revision
            ' Move forward so a second Save in this session does not advance again.
            _motdAsLoaded = motdEdited
        Catch ex As Exception
            problems.Add("Message of the Day - " & ex.Message)
        End Try

        ' The locked-phone alert overlay flag.
        Try
            Dim lockedAlertEdited As Boolean = LockedAlertCheckEdit.Checked
            NMApp.Registry.Inst.MobileLockedAlertScreen = lockedAlertEdited
            NMApp.Registry.Inst.SaveOne(NameOf(NMApp.Registry.Inst.MobileLockedAlertScreen))
            lockedAlertWanted = lockedAlertEdited
        Catch ex As Exception
            problems.Add("Locked phone alert screen - " & ex.Message)
        End Try

        ' Read every value back rather than trusting a write that returned without error.
        Try
            ' Comparing against values freshly re-read from the registry catches writes that
            ' returned without error but did not persist.
            NMApp.Registry.Inst.ReadAll() ' Re-read from the registry.

            If reminderMsWanted >= 0 AndAlso NMApp.Registry.Inst.MobileReminderNotifyMs <> reminderMsWanted Then
                problems.Add("Open Call Reminder (ms) - wrote " & reminderMsWanted & " but the registry reads " & NMApp.Registry.Inst.MobileReminderNotifyMs)
            End If
            If msWanted >= 0 AndAlso NMApp.Registry.Inst.MobileReminderVibrateMs <> msWanted Then
                problems.Add("Reminder Vibrate (ms) - wrote " & msWanted & " but the registry reads " & NMApp.Registry.Inst.MobileReminderVibrateMs)
            End If
            If hiddenWanted IsNot Nothing Then
                If (NMApp.Registry.Inst.MobileHiddenTiles & "") <> hiddenWanted Then
                    problems.Add("Hide App Tiles - wrote '" & hiddenWanted & "' but the registry reads '" & NMApp.Registry.Inst.MobileHiddenTiles & "'")
                End If
            End If
            If pinWanted IsNot Nothing Then
                If (NMApp.Registry.Inst.MobileLogoutPin & "") <> pinWanted Then
                    ' The PIN is left out of the message so it is not shown on screen.
                    problems.Add("Logout PIN - the value read back from the registry does not match what was written")
                End If
            End If
            If motdWanted IsNot Nothing Then
                If (NMApp.Registry.Inst.MobileMotdText & "") <> motdWanted Then
                    problems.Add("Message of the Day - the text read back does not match what was written")
                End If
            End If
            If motdRevWanted >= 0 AndAlso NMApp.Registry.Inst.MobileMotdRevision <> motdRevWanted Then
                problems.Add("Message of the Day - wrote revision " & motdRevWanted & " but the registry reads " & NMApp.Registry.Inst.MobileMotdRevision)
            End If
            If lockedAlertWanted.HasValue AndAlso NMApp.Registry.Inst.MobileLockedAlertScreen <> lockedAlertWanted.Value Then
                problems.Add("Locked phone alert screen - wrote " & lockedAlertWanted.Value & " but the registry reads " & NMApp.Registry.Inst.MobileLockedAlertScreen)
            End If

            ' Refresh the label with the revision that is really there.
            Try
                ' A failure here only leaves a stale label and is not counted as a save problem.
                ItemForMotd.Text = "Message of the Day on " & Environment.MachineName & " (rev " & NMApp.Registry.Inst.MobileMotdRevision & ")"
            Catch
            End Try
        Catch ex As Exception
            problems.Add("Could not read the settings back to confirm they saved - " & ex.Message)
        End Try

        If problems.Count > 0 Then
            ' This runs after the database save, so the connection is already stored even when
            ' this message appears.
            MsgBox("The connection was saved, but these handset settings did NOT reach the registry on " & Environment.MachineName & ":" & vbCrLf & vbCrLf &
                " - " & String.Join(vbCrLf & " - ", problems))
        End If

    End Sub

    ' Parses a number of milliseconds from a text box. Returns False only when the box
    ' has something in it that is not a number - the case that must be reported
    ' rather than silently overwritten with a default. A blank or a negative value is
    ' a plain "0", which is not a surprise and is not reported.
    Private Function TryReadMs(ByVal edit As DevExpress.XtraEditors.TextEdit, ByRef ms As Integer) As Boolean
        ms = 0
        ' A null EditValue becomes "".
        Dim raw As String = (edit.EditValue & "").Trim
        If raw = "" Then Return True
        ' Commas are stripped because the "N0" mask can display group separators, so "5,000"
        ' parses as 5000. Any other separator, or a value beyond the Integer range, fails the
        ' parse and is reported.
        If Not Integer.TryParse(raw.Replace(",", ""), ms) Then Return False
        ' A negative value is clamped: "-20" becomes 0.
        If ms < 0 Then ms = 0
        Return True
    End Function

    Public ReadOnly Property GetConnection As DAL.OBJ.NMConnection
        Get
            Return NMConnectionBindingSource.DataSource
        End Get
    End Property

    ' Some addresses are well-formed but cannot accept a connection at all, so a push
    ' sent to them is dropped silently. 0.0.0.0 means "bind to every adapter", never a
    ' destination, so it must not be handed to the service. Broadcast and multicast are
    ' included for the same reason.
    Private Function DestinationProblem(ByVal addr As String) As String
        Dim a As String = (addr & "").Trim
        If a = "" Then Return "The address is empty, so no push can be sent."
        Dim ip As System.Net.IPAddress = Nothing
        ' Text that IPAddress cannot parse is accepted without a check, as a host name.
        If Not System.Net.IPAddress.TryParse(a, ip) Then Return "" ' Not an IP address; allow it as a host name.
        Dim octets = ip.GetAddressBytes()
        If a = "0.0.0.0" Then Return "0.0.0.0 is a ""listen on every interface"" address. It is NOT a destination - nothing can be sent to it, so every mobile push would fail silently." & vbCrLf & vbCrLf &
            "Use the address of the machine running the push API (usually 127.0.0.1 if it is this server)."
        If a = "255.255.255.255" Then Return "255.255.255.255 is the broadcast address and cannot be an HTTP destination."
        ' Only IPv4 addresses get the octet checks. IPv6 addresses pass unchecked.
        If octets.Length = 4 Then
            If octets(0) = 0 Then Return "Addresses starting 0. are not routable and cannot be a destination."
            ' The range is 224 to 239 inclusive.
            If octets(0) >= 224 AndAlso octets(0) <= 239 Then Return "Addresses from 224. to 239. are multicast and cannot be an HTTP destination."
        End If
        Return ""
    End Function

    ' The connection's signature as it was loaded, to tell whether this visit changed it.
    Private _conSignatureAsLoaded As String = ""

    ' A signature of the connection fields that the service reads at startup, used to
    ' tell whether the record has changed, so the restart warning is only shown as needed.
    Private Function ConSignature(ByVal nmcon As DAL.OBJ.NMConnection) As String
        Try
            ' Only these fields affect the restart message. Changing other fields, such as
            ' DeviceName or MobileAppMultiSendDelayMs, saves without it.
            Return nmcon.IPAddress & "|" & nmcon.RemotePort & "|" & nmcon.ListeningPort & "|" & CInt(nmcon.MultiSendCount) & "|" &
                   nmcon.HeartBeatSeconds & "|" & nmcon.AppHeartbeatTimeOutSeconds & "|" & nmcon.MobileAppUserTimoutSeconds & "|" &
                   nmcon.Enabled.ToString
        Catch
            ' Any failure gives "". If this happens both at load and at save, the two signatures
            ' match and no restart message is shown.
            Return ""
        End Try
    End Function

    Private Sub barSave_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        ' Pushes the focused editor's pending value into the clone before anything reads it.
        NMConnectionBindingSource.EndEdit()
        Dim nmcon As DAL.OBJ.NMConnection = Me.GetConnection

        Dim addrProblem As String = DestinationProblem(nmcon.IPAddress)
        ' A rejected address stops the save before validation, so nothing is written to the
        ' database or the registry.
        If addrProblem <> "" Then
            MsgBox(addrProblem, vbExclamation, "Address cannot be used")
            Exit Sub
        End If

        If nmcon.IsValid Then
            ' Whether this visit actually changed the connection, which the service reads
            ' only once at startup.
            Dim connectionChanged As Boolean = (ConSignature(nmcon) <> _conSignatureAsLoaded)
            nmcon.DBCopymeToTarget(_oldnmcon)
            DAL.OBJ.NMConnection.DB.SaveObject(nmcon)

            ' Registry settings are written only after a valid connection is saved. A registry
            ' problem is reported but does not stop the dialog closing with OK.
            SaveReminderToRegistry()

            If connectionChanged Then
                MsgBox("Saved." & vbCrLf & vbCrLf &
                    "THE SELBENOR SERVICE MUST BE RESTARTED for these connection changes to take effect. " &
                    "The service reads this connection once at startup, so until it is restarted it will keep " &
                    "using the previous address and ports." & vbCrLf & vbCrLf &
                    "The handset settings on this page (reminder, vibrate, tiles, PIN, message of the day) " &
                    "do NOT need a restart - they are re-read on every request.", vbInformation, "Restart required")
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' An invalid record leaves the dialog open, with nothing written to the database or
            ' the registry.
            MsgBox(nmcon.sError)
        End If
    End Sub

    Private Sub BarExit_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarExit.ItemClick
        ' The clone is discarded and no registry value is written.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub barTest_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTest.ItemClick
        NMConnectionBindingSource.EndEdit()
        ' Diagnostics run against the unsaved on-screen values, without the address check that
        ' Save applies.
        Dim nmcon As DAL.OBJ.NMConnection = NMConnectionBindingSource.DataSource

        Using f As New frmMobileAppDiagnostics(Nothing, nmcon)
            f.StartPosition = FormStartPosition.CenterParent
            f.ShowDialog(Me)
        End Using
    End Sub

End Class
