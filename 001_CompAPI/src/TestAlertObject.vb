''' <summary>
''' Sample alert history: Getlalerts returns two alerts with fixed text and severity labels.
''' HasImage always reads False and ignores writes, while CompIncindent_ID is a plain stored value
''' that starts at 0.
''' </summary>
Class TestAlertObject : Implements IAlertHistoryObject
    Private _AlertData As String
    Private _AlertType As String
    Sub New(ByVal alertData As String, alertType As String)
        _AlertData = alertData
        _AlertType = alertType
    End Sub
    Public Shared Function Getlalerts() As IEnumerable(Of TestAlertObject)
        Dim lAlertDatas As New List(Of TestAlertObject)
        lAlertDatas.Add(New TestAlertObject("fell over ", "severe"))
        lAlertDatas.Add(New TestAlertObject("belched loudly ", "not too bad"))

        Return lAlertDatas
    End Function

    Public ReadOnly Property AlertDateTime As Date Implements IAlertHistoryObject.AlertDateTime
        Get
            ' Recomputed on every read, so the date is five days before the moment of reading and
            ' moves forward with the clock.
            Return Now.AddDays(-5)
        End Get
    End Property

    Public ReadOnly Property AlertData As String Implements IAlertHistoryObject.AlertData
        Get
            Return _AlertData
        End Get
    End Property

    Public ReadOnly Property AlertType As String Implements IAlertHistoryObject.AlertType
        Get
            Return _AlertType

        End Get
    End Property

    Public Property CompIncindent_ID As Long Implements IAlertHistoryObject.CompIncindent_ID

    Public Property HasImage As Boolean Implements IAlertHistoryObject.HasImage
        Get
            Return False
        End Get
        Set(value As Boolean)

        End Set
    End Property


End Class
