' Shows at most one form per type name, each maximised on a chosen screen, and forgets a form when
' it closes so that its type can be shown again. A counter starting at 1 picks the screen: each
' show raises it, up to the screen count, and each close lowers it, but not below 1.
Imports System.Windows.Forms

Public Class Screencontroller

    Private Shared _inst As Screencontroller
    Private _dict As New Dictionary(Of String, Form)
    Private _currentcount As Integer = 1
    Public Shared ReadOnly Property Inst() As Screencontroller
        Get
            If (_inst Is Nothing) Then
                _inst = New Screencontroller
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()

    End Sub
    Public Function ShowInNewScreen(Of t As {New, Form})(Optional frm As t = Nothing) As Boolean
        ' A duplicate request returns False and disposes any form passed in, so the caller must
        ' not use that form afterwards.
        If _dict.ContainsKey(GetType(t).Name) Then
            If frm IsNot Nothing Then
                frm.Dispose()
            End If
            Return False
        End If

        If frm Is Nothing Then
            frm = Activator.CreateInstance(Of t)
        End If


        Dim sp As Screen() = Screen.AllScreens
        ' With two screens, the first form goes to index 1, the second screen, and a later form of
        ' another type also stays there; with one screen, min(2,1) gives index 0.
        _currentcount = Math.Min(_currentcount + 1, sp.Count)
        _dict.Add(GetType(t).Name, frm)
        Dim s = sp(_currentcount - 1)
        frm.WindowState = FormWindowState.Maximized
        frm.StartPosition = FormStartPosition.Manual
        CType(frm, Form).Location = s.Bounds.Location

        frm.ControlBox = True
        frm.Icon = System.Drawing.Icon.ExtractAssociatedIcon(Application.ExecutablePath)
        frm.Show()
        AddHandler CType(frm, Form).Closed, AddressOf frm_Closed
        Return True

    End Function

    Private Sub frm_Closed(sender As Object, e As System.EventArgs)

        _currentcount = Math.Max(_currentcount - 1, 1)
        Dim n = CType(sender, Form)
        If _dict.ContainsKey(n.GetType.Name) Then
            _dict.Remove(n.GetType.Name)
            RemoveHandler n.Closed, AddressOf frm_Closed
        End If

    End Sub


End Class
