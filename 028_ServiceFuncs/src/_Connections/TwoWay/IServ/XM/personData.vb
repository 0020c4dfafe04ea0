Namespace _Connections.TwoWay.IServ.XM
''' <summary>
''' One recipient of a job.
''' </summary>
Public Class PersonData

    ''' <summary>
    ''' Pager number to be called for this recipient. In case of Paging Device = Pager,
    ''' Pager number must be no longer than 6 digits. In case of Paging Device = Phone,
    ''' Pager number must be not longer than 30 digits
    ''' </summary>
    ''' <returns></returns>
    Public Property address As String

    ''' <summary>
    ''' Parameter set by interfaces or by foreign applications to provide information for the
    ''' status of the current person. 0 = online; 1 = person is offline (indicates delivery
    ''' problems for this person, I-Serv will stop processing)
    ''' </summary>
    ''' <returns></returns>
    Public Property status As String = "0"


    ''' <summary>
    ''' Additional information to the status
    ''' </summary>
    ''' <returns></returns>
    Public Property statusinfo As String = ""

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Only address is set. status stays "0" (online) and statusinfo stays empty.
    ''' </summary>
    Public Sub New(address As String)
        Me.address = address
    End Sub

    ''' <summary>
    ''' Field-by-field copy, used when a request is cloned for resending.
    ''' </summary>
    Public Function CloneMe() As PersonData
        Dim rv As New PersonData
        rv.address = address
        rv.status = status
        rv.statusinfo = statusinfo
        Return rv
    End Function
End Class
End Namespace
