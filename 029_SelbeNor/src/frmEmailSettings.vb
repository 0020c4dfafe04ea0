#Region " Imports/Inherits "

Imports DAL.OBJ

#End Region ' Imports/Inherits

Public Class frmEmailSettings

#Region " Members "

#End Region ' Members

#Region " Form Events "

    Private Sub frmEmailSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles Me.Load

        ' Automatically set up the enum lookups and spin editors of the
        ' layout, based on the property types of the settings object
        Call New AldaZa.EditorBuilder().BuildEnumLookupandSpins(Of EmailSetting)(Me.LayoutControlGroup2)

        ' Check if there is already object defined
        Dim mySetting As EmailSetting = LoadSettings()
        ' if NO EXISTING OBJECT, let's define a new one
        If mySetting Is Nothing Then
            ' With no stored row, a blank object is bound, and saving it writes the first row.
            mySetting = New EmailSetting()
        End If
        ' Binding happens after the editors are built, so the lookups and spins already exist
        ' when values arrive.
        Me.EmailSettingBindingSource.DataSource = mySetting

        ' Hide the close button on the form title bar
        Me.ControlBox = False

    End Sub

    ''' <summary>
    ''' Tries GetEmailReportsettings first and falls back to GetOne only when that returns
    ''' Nothing. Only exceptions from the fallback are caught, and they become Nothing.
    ''' </summary>
    Private Shared Function LoadSettings() As EmailSetting
        Dim s As EmailSetting = EmailSetting.DB.GetEmailReportsettings()
        If s Is Nothing Then
            Try
                s = EmailSetting.DB.GetOne()
            Catch
                s = Nothing
            End Try
        End If
        Return s
    End Function

    ''' <summary>
    ''' Builds a concise, non-sensitive fingerprint of an EmailSetting
    ''' for logging and comparison.  When masking is requested the
    ''' password is reduced to its length only so nothing secret ever
    ''' reaches the log.
    ''' </summary>
    Private Shared Function SettingsSignature(ByVal esett As EmailSetting, _
                                              ByVal bmask As Boolean) As String
        ' A missing row gets a fixed marker string. The save check also requires the row to
        ' exist, so two missing rows never count as verified.
        If esett Is Nothing Then Return "<no settings row>"
        ' A missing password counts as empty, so it masks to a zero-length run of asterisks.
        Dim pwd = If(esett.DecryptedPassword, "")
        ' Both sides of the save check use this same field order, so any field added here
        ' takes part in the comparison.
        Return String.Join("|", New String() { _
            $"pk={esett.PrimaryKey}", _
            $"server={esett.SMTPServer}", _
            $"user={esett.SMTPUserName}", _
            $"pwd={If(bmask, New String("*"c, pwd.Length), pwd)}", _
            $"port={esett.SMPTPort}", _
            $"type={esett.SmptType.ToString()}", _
            $"from={esett.AddressFrom}"})
    End Function

    ''' <summary>
    ''' Records (without exposing the password) what was edited, what
    ''' the form holds, and what came back from a fresh database read.
    ''' </summary>
    Private Shared Sub LogSave(ByVal onscreen As EmailSetting, _
                               ByVal readback As EmailSetting, _
                               ByVal bSaveResult As Boolean, _
                               ByVal bVerified As Boolean)
        Try
            ' Success is logged only when the save returned True and the read-back matched.
            ' Anything else is logged as an error.
            Dim level = If(bSaveResult AndAlso bVerified, _
                           NMApp.AppLogging.AppLogLevel.Success, _
                           NMApp.AppLogging.AppLogLevel.Log_Error)
            NMApp.AppLogging.AppLogger.Inst.Log(level, "Email", _
                If(bSaveResult AndAlso bVerified, _
                   "Email settings saved", _
                   "Email settings FAILED to save"), _
                New String() {"Email", "Config", "Database"}, _
                "saveResult=" & bSaveResult & " verifiedByReadBack=" & bVerified & _
                "  onscreen[" & SettingsSignature(onscreen, True) & "]" & _
                "  readback[" & SettingsSignature(readback, True) & "]", _
                False)
        Catch
            ' Logging must never interfere with saving settings
        End Try
    End Sub

    Private Sub barSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles barSave.ItemClick


        ' Validate and then EndEdit push any pending editor text into the bound object before
        ' it is checked and saved.
        Me.Validate()
        Me.EmailSettingBindingSource.EndEdit()
        Dim mySetting As EmailSetting = Me.EmailSettingBindingSource.DataSource

        If Not mySetting.IsValid Then
            MsgBox(mySetting.sError)
            Exit Sub
        End If

        Dim bSaveResult As Boolean = EmailSetting.DB.SaveObject(mySetting)

        ' Read the settings straight back out of the database rather than
        ' trusting the in-memory object - the database is where the email
        ' change has to be confirmed, not the form.
        Dim reloadedSetting As EmailSetting = LoadSettings()
        ' The comparison uses unmasked signatures, so a password that was not stored is
        ' caught. Masked signatures would compare only its length, and "abc" and "xyz" would
        ' both give "***".
        Dim bVerified As Boolean = (reloadedSetting IsNot Nothing) AndAlso _
            (SettingsSignature(reloadedSetting, False) = SettingsSignature(mySetting, False))

        LogSave(mySetting, reloadedSetting, bSaveResult, bVerified)

        ' On either failure the form stays open, so the edits on screen are not lost.
        If Not bSaveResult OrElse Not bVerified Then
            MsgBox("The email settings were NOT saved." & vbCrLf & vbCrLf & _
                   "What is stored still differs from what is on screen, so the " & _
                   "form has been left open with your changes. Check the database " & _
                   "connection, and see the App Log (source ""Email"") for the details.", _
                   MsgBoxStyle.Critical, "Email Settings")
            Exit Sub
        End If

        ' OK is returned only after a verified save. Exit returns Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles BarExit.ItemClick

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BarButtonItem1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles barTest.ItemClick

        ' Run the SMTP checks against what is ON SCREEN (not necessarily
        ' saved) so every option can be tested before committing to it.
        Me.EmailSettingBindingSource.EndEdit()
        ' TryCast gives Nothing instead of throwing if the source is not an EmailSetting.
        Dim esett = TryCast(Me.EmailSettingBindingSource.DataSource, EmailSetting)
        If esett Is Nothing Then
            MsgBox("No email settings loaded")
            Exit Sub
        End If

        Using frmDest As New frmtestDesination()
        ' Cancelling the destination dialog stops before any SMTP traffic is sent.
        If frmDest.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Dim sMsgText As String = If(frmDest.TestDetails.Message, "")
        ' A blank message is replaced, so the test never sends an empty body.
        If sMsgText = "" Then sMsgText = "This is a SelbeNor SMTP test message."

        ' Always run the embedded SMTP probe.  It is independent of the
        ' production sender, checks every security mode and authentication
        ' style against the raw server responses, and reveals exactly what
        ' the server offers - the .NET sender hides all of that from us.
        Dim probe = New EmailReportLogic.Messaging.SmtpDiagnosticProbe().Run( _
            esett.SMTPServer, esett.SMPTPort, esett.WithIdAnd_SSL, _
            esett.SMTPUserName, esett.DecryptedPassword, esett.AddressFrom, _
            frmDest.TestDetails.Destination, "SelbeNor SMTP diagnostic test", sMsgText)

        ' Also exercise the production sender itself.  This matters because
        ' the built-in .NET sender cannot do implicit SSL (port 465),
        ' PLAIN authentication, or reissue EHLO after STARTTLS - so a
        ' provider may probe fine yet still fail through the real sender,
        ' or the reverse.  Testing through the production sender against
        ' what is on screen makes the test honest about what will actually
        ' happen when a report is emailed.
        Dim sSenderError As String = ""
        Dim senderOk As Boolean = EmailReportLogic.Messaging.NMEmailBuilder.Inst.SendTestUsing( _
            esett, "Test Site", frmDest.TestDetails.Destination, sSenderError, sMsgText)
        Dim senderLine As String = If(senderOk, _
            "Production sender: SENT OK", _
            "Production sender: FAILED - " & sSenderError)

        ' Assemble the full diagnostic into one report.
        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine("=== SelbeNor Email Test " & Now.ToString("yyyy-MM-dd HH:mm:ss") & " ===")
        sb.AppendLine(probe.Summary)
        sb.AppendLine(senderLine)
        ' This hint is added only when the probe delivered and the production sender did not.
        If probe.Success AndAlso Not senderOk Then
            sb.AppendLine()
            sb.AppendLine("NOTE: the probe delivered but the production sender failed - this usually means a")
            sb.AppendLine("limitation of the built-in .NET sender (it cannot use AUTH PLAIN and cannot send on")
            sb.AppendLine("port 465). Check the advertised AUTH mechanisms in the transcript below.")
        End If
        sb.AppendLine()
        sb.AppendLine("=== SMTP TRANSCRIPT (passwords masked) ===")
        sb.Append(probe.Transcript)

        ' Always give the user the full picture in a local file.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), _
            "EmailTest_" & Now.ToString("yyyyMMdd_HHmmss") & ".txt")
        Try
            IO.File.WriteAllText(sFile, sb.ToString())
            ' Opens the transcript in the program registered for .txt files.
            Process.Start(sFile)
        Catch
            ' Opening the file is best-effort; the result is in the log too.
        End Try

        ' Record the diagnostic in the app log so it is never lost.
        Try
            ' The test is logged as a success only if both the probe and the production sender
            ' succeeded.
            Dim level = If(probe.Success AndAlso senderOk, _
                           NMApp.AppLogging.AppLogLevel.Success, _
                           NMApp.AppLogging.AppLogLevel.Log_Error)
            NMApp.AppLogging.AppLogger.Inst.Log(level, "Email", _
                "Email test: " & probe.Summary & "  |  " & senderLine, _
                New String() {"Email", "SMTP", "Test"}, _
                sb.ToString(), False)
        Catch
            ' Logging must never disturb the form.
        End Try

        ' The file path is shown even if writing it failed.
        MsgBox(probe.Summary & vbCrLf & senderLine & vbCrLf & vbCrLf & _
               "Full transcript: " & sFile, MsgBoxStyle.OkOnly, "Email Test")
        End Using
    End Sub

#End Region ' Form Events

End Class
