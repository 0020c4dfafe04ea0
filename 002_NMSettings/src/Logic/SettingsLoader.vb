' Runs a settings form through its ISettingsForm interface. Load reads the stored settings into a
' Registry object, fills the form's server list and tests the connection to the default server.
' The folder pickers and Save write into that same Registry object, which the form holds. Load
' must therefore run before any other method reads RegistryData or ServerIPlist. Testcon and
' OnLoad turn the form's save button on or off, and Save writes the controls, the server list and
' the registry back and returns the default server.
Imports SQLLib.Serv
Imports CodeEx.Reg
Imports SQLLib.Serv.Users
Imports ALTEVIA.ScriptClass
Imports NMLogic
Imports NMLogic.ServerChooser
Imports NMLogic.Settings
Imports NMApp

Namespace Logic
    Public Class SettingsLoader
        ''' <summary>
        ''' The form that holds the shared Registry object and server list; every method reads and
        ''' writes state through it.
        ''' </summary>
        Protected _frm As ISettingsForm
        Public Sub New(ByVal frm As ISettingsForm)
            _frm = frm
        End Sub

        ''' <summary>
        ''' Overridable so a subclass can supply a different Registry; the returned object has
        ''' already read all of its values.
        ''' </summary>
        Public Overridable Function GetNewSettings() As Registry
            Dim p As New Registry
            p.ReadAll()
            Return p
        End Function
        Public Overridable Sub Load()
            Dim bconnectok As Boolean

            Dim p = GetNewSettings()

            ' The form holds the Registry before the extra reads, so anything bound to
            ' RegistryData sees the same object.
            _frm.RegistryData = p
            p.ReadAll()
            p.ArchiveData.ReadAll()


            'load defaultname if any


            Dim sname As String = ""
            Dim theservip As ServerIP = Nothing
            ' GetServerList may fill sname and theservip; sname is then handed to Testcon, which
            ' writes any connection error into it.
            _frm.ServerIPlist = ServerChooser.Inst.GetServerList(sname, theservip)

            If _frm.ServerIPlist.Count > 0 Then

                'connect maybe
                Dim defip As ServerIP = Nothing
                ' Only the first server marked default is tested, the one Save writes.
                For Each sip In _frm.ServerIPlist
                    If sip.IsDefault Then : defip = sip : Exit For : End If
                Next
                If defip IsNot Nothing Then

                    ' Testcon itself turns save on or off; bconnectok carries the result on to
                    ' OnLoad.
                    If Testcon(sname, defip) Then
                        bconnectok = True
                    End If
                Else
                    'cannot save because nothing is selected
                    _frm.Enablesave(False)
                End If

            Else
                'cannot save because nothing is set up
                _frm.Enablesave(False)
            End If

            ' Runs last on every path, so its Enablesave call decides the final save state. A
            ' failed test, a missing default and an empty list all end with save disabled.
            OnLoad(bconnectok)
        End Sub

        ''' <summary>
        ''' Hook for subclasses that need more work after loading; the base version only sets the
        ''' save button from the test result.
        ''' </summary>
        Protected Overridable Sub OnLoad(ByVal bconnectok As Boolean)
            _frm.Enablesave(bconnectok)
        End Sub
        Public Sub setservername(ByVal ServerNameTextEdit As DevExpress.XtraEditors.TextEdit)
            Dim p = _frm.RegistryData
            ' Both the registry and the text box get the name picked from the current list.
            p.ServerName = ServerChooser.GetDefaultServerName(_frm.ServerIPlist)
            ServerNameTextEdit.Text = p.ServerName
        End Sub

        Public Sub ChooseClientUpdateFolder(ByVal FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog, ByVal ClientUpdateFilePathLabel1 As System.Windows.Forms.Label)
            Dim cp = _frm.RegistryData
            Dim p As String

            p = cp.SelbeNorRootPath

            ' Falls back to ApplicationPath when the stored folder no longer exists on disk. If
            ' that is empty too, the dialog keeps its own starting path.
            If IO.Directory.Exists(p) = False Then
                p = cp.ApplicationPath
            End If
            If p = "" Then
                'doesn't matter
            Else
                FolderBrowserDialog1.SelectedPath = p
            End If
            Dim theResult As System.Windows.Forms.DialogResult
            theResult = FolderBrowserDialog1.ShowDialog()
            ' On Cancel the registry value and label stay unchanged.
            If theResult = Windows.Forms.DialogResult.OK Then
                p = FolderBrowserDialog1.SelectedPath
                cp.SelbeNorRootPath = p
                ClientUpdateFilePathLabel1.Text = p

            End If


        End Sub

        ''' <summary>
        ''' Hook called only after a successful connection test, with the connection object that
        ''' passed.
        ''' </summary>
        Public Overridable Sub OntestOK(ByVal cd As ALTEVIA.Connections.IDBConnect)
            'do nothing

        End Sub

        ''' <summary>
        ''' Returns True only when a server is given and the test passes. A missing server sets the
        ''' message without changing the save button.
        ''' </summary>
        Public Function Testcon(ByRef serr As String, ByVal sip As ServerIP) As Boolean
            If sip IsNot Nothing Then

                Dim t As New ServiceConTester
                Dim cd As ALTEVIA.Connections.IDBConnect = _frm.GetNewcon(sip)

                If t.TestConnection(cd, serr) Then

                    _frm.Enablesave(True)
                    OntestOK(cd)
                    Return True
                Else
                    _frm.Enablesave(False)
                End If

            Else

                serr = "Please choose an item in the server address list"
            End If
            Return False


        End Function


        Public Sub ChooseApplicationFolder(ByVal FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog, ByVal ApplicationPathLabel1 As System.Windows.Forms.Label)
            Dim p = _frm.RegistryData
            Dim theKey As String = p.ApplicationPath
            If theKey = "" Then
                'doesn't matter
            Else
                FolderBrowserDialog1.SelectedPath = theKey
            End If
            Dim theResult As System.Windows.Forms.DialogResult
            theResult = FolderBrowserDialog1.ShowDialog()
            If theResult = Windows.Forms.DialogResult.OK Then
                theKey = FolderBrowserDialog1.SelectedPath
                p.ApplicationPath = theKey
                ApplicationPathLabel1.Text = theKey

            End If


        End Sub

        Public Sub ShowFocusedServerOnButtons(ByVal barTestConn As DevExpress.XtraBars.BarButtonItem, ByVal barDeleteServer As DevExpress.XtraBars.BarButtonItem)
            Dim SIP As ServerIP = _frm.GetServeripRow()
            If SIP IsNot Nothing Then

                barTestConn.Caption = "Test " & SIP.ConnectString
                barTestConn.Enabled = True

                barDeleteServer.Caption = "Delete " & SIP.ConnectString
                barDeleteServer.Enabled = True
            Else

                barTestConn.Enabled = False
                barDeleteServer.Enabled = False
            End If

        End Sub

        Public Sub DeleteFocusedServer(ByVal GridView1 As DevExpress.XtraGrid.Views.Grid.GridView, ByVal ServerNameTextEdit As DevExpress.XtraEditors.TextEdit)
            Dim sip As ServerIP = _frm.GetServeripRow()
            If sip IsNot Nothing Then


                Dim sl As List(Of ServerIP) = _frm.ServerIPlist

                ' The server is removed from the shared list before ServerChooser.Delete runs, so
                ' Delete receives the list without it. Its return value becomes the new server
                ' name shown.
                sl.Remove(sip)
                GridView1.RefreshData()


                Dim p As Registry = _frm.RegistryData()

                ServerNameTextEdit.Text = ServerChooser.Inst.Delete(sl, sip, p)

            End If


        End Sub

        Public Sub ChooseLogFolder(ByVal FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog, ByVal LogFilePathLabel1 As System.Windows.Forms.Label)
            Dim dp = _frm.RegistryData
            Dim p As String = dp.LogFilePath
            If p = "" Then
                'doesn't matter
            Else
                FolderBrowserDialog1.SelectedPath = p
            End If
            Dim theResult As System.Windows.Forms.DialogResult
            theResult = FolderBrowserDialog1.ShowDialog()
            If theResult = Windows.Forms.DialogResult.OK Then
                p = FolderBrowserDialog1.SelectedPath

                dp.LogFilePath = p

                LogFilePathLabel1.Text = p

            End If


        End Sub
        Public Overridable Function Save() As ServerIP 'returns default serverip for the sake of opening the next form
            Dim p As Registry = _frm.RegistryData

            ' Control values go into the registry before endedit and before the servers are saved,
            ' so SaveAll writes the edited values.
            _frm.SetObjectsFromControls(p)


            _frm.endedit()

            Dim srealserver As String = ""
            Dim dserverIP As ServerIP = Nothing
            ' The loop has no exit, so when several servers are marked default the last one is
            ' returned. The result is Nothing when none is.
            For Each sip As ServerIP In _frm.ServerIPlist
                If sip.IsDefault Then
                    dserverIP = sip
                End If
            Next
            ServerChooser.Inst.SaveServers(_frm.ServerIPlist, p, srealserver)


            p.SaveAll()

            Return dserverIP

        End Function

    End Class
End Namespace
