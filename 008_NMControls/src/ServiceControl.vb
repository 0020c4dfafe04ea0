' Shows the state of one Windows service, chosen through ServiceName, and lets the user start or
' stop it from two bar items. refreshService is the only place that reads the status and sets the
' buttons and status text; it runs on load and can be called again from outside. Two flags latch
' failures: once a refresh or a start throws, refreshService does nothing more. Clicks do not
' refresh the display themselves.
Imports DevExpress.XtraBars
Imports System.ServiceProcess

Public Class ServiceControl
    ''' <summary>
    ''' Set ServiceName before the control loads, because the first refresh runs then and any
    ''' exception from it latches _refreshfail.
    ''' </summary>
    Dim _sc As New ServiceController
    Private _refreshfail As Boolean
    Private _startfail As Boolean
    Property ServiceName() As String
        Get
            Return _sc.ServiceName
        End Get
        Set(ByVal value As String)
            _sc.ServiceName = value
        End Set
    End Property
    ReadOnly Property Refreshfail As Boolean
        Get
            Return _refreshfail
        End Get
    End Property
    Sub refreshService()
        Try
            If _startfail Then
                Exit Sub
            End If
            If Not _refreshfail Then
                _sc.Refresh()
                ' Stopped enables only Start, Running enables only Stop, and every other status
                ' (pending or paused) disables both.
                Select Case _sc.Status
                    Case ServiceControllerStatus.Stopped
                        sbStop.Enabled = False
                        sbStart.Enabled = True
                    Case ServiceControllerStatus.Running
                        sbStart.Enabled = False
                        sbStop.Enabled = True
                    Case Else
                        sbStop.Enabled = False
                        sbStart.Enabled = False
                End Select
                barStatus.Text = _sc.DisplayName & " " & _sc.Status.ToString
            End If
        Catch ex As Exception
            ' No code in this class clears this flag, so from here on refreshes and clicks are
            ' ignored.
            _refreshfail = True
            sbStart.Enabled = False
            sbStop.Enabled = False
            barStatus.Text = _sc.ServiceName & " not found "
        End Try
    End Sub

    Private Sub ServiceControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        refreshService()
    End Sub

    Private Sub sbStart_ItemClick(sender As Object, e As ItemClickEventArgs) Handles sbStart.ItemClick
        If Not _refreshfail Then
            Try
                _sc.Start()
            Catch ex As Exception
                sbStart.Enabled = False
                sbStop.Enabled = False
                ' This blocks all later refreshes, so the disabled buttons and error text stay on
                ' screen.
                _startfail = True
                barStatus.Text = ex.InnerException.Message
            End Try
        End If
    End Sub

    Private Sub sbStop_ItemClick(sender As Object, e As ItemClickEventArgs) Handles sbStop.ItemClick
        If Not _refreshfail Then
            Try
                _sc.Stop()
            Catch ex As Exception
                barStatus.Text = ex.Message
            End Try
        End If
    End Sub
End Class
