' Holds the zones a client watches, keyed by zone primary key, and reports the state of the pager
' connections serving them. CreateDictionary builds the zone map from a list of keys. GetStatus
' falls back to the saved FormInfo when no map exists. It then sums up the connection statuses as
' one line of text.
Imports DAL.OBJ

Namespace Client
Public Class ZoneInfoStore
    Private Shared _inst As ZoneInfoStore

    Public Shared ReadOnly Property Inst As ZoneInfoStore
        Get
            If _inst Is Nothing Then
                _inst = New ZoneInfoStore()
            End If

            Return _inst
        End Get
    End Property

    Private Sub New()
    End Sub

    Private _DictZones As Dictionary(Of Integer, FormInfo.ZoneNameNum)
    Public Property DictZones() As Dictionary(Of Integer, FormInfo.ZoneNameNum)
        Get
            Return _DictZones
        End Get
        Set(ByVal Value As Dictionary(Of Integer, FormInfo.ZoneNameNum))
            _DictZones = Value
        End Set
    End Property



    ''' <summary>
    ''' Zones are added in the order GetVenueParentOrderby returns them. Keys with no matching zone
    ''' are dropped, and a Nothing list gives an empty map.
    ''' </summary>
    Public Sub CreateDictionary(ZoneList As List(Of Integer))

        If Not ZoneList Is Nothing Then
            Dim lst As List(Of Zone) = Zone.DB.GetVenueParentOrderby()
            DictZones = New Dictionary(Of Integer, FormInfo.ZoneNameNum)
            For Each z As Zone In lst
                If ZoneList.Contains(z.PrimaryKey) Then
                    DictZones.Add(z.PrimaryKey, New FormInfo.ZoneNameNum(z))
                End If
            Next
        Else
            DictZones = New Dictionary(Of Integer, FormInfo.ZoneNameNum)
        End If
    End Sub

    ''' <summary>
    ''' Each connection is listed once, even when several zones share it. If all connections report
    ''' Success and there is exactly one, the result is Pager Connected. No connections at all still
    ''' counts as OK and gives Pagers Connected.
    ''' </summary>
    Public Function GetStatus(ByRef bisOk As Boolean) As String
        If DictZones Is Nothing Then
            Dim fi As FormInfo = FormInfo.Deserialise()
            DictZones = fi.dictZones
        End If

        Dim zoneslst As New List(Of Integer)
        If Not DictZones Is Nothing Then
            For Each zn As FormInfo.ZoneNameNum In DictZones.Values
                zoneslst.Add(zn.Primarykey)
            Next
            Dim lst = DAL.OBJ.Zone.DB.GetPagerConnections(zoneslst)

            Dim dict As New Dictionary(Of Integer, NMConnection)
            Dim sout As String = "", spk As Integer, connection As NMConnection


            bisOk = True
            For Each z As DAL.OBJ.Zone In lst
                connection = z.NMConnection_Parent
                spk = z.NMConnection_Parent.PrimaryKey
                If Not dict.ContainsKey(spk) Then
                    dict.Add(spk, z.NMConnection_Parent)
                    If sout <> "" Then sout &= " "
                    ' Entries are separated by spaces, and underscores in the status name become
                    ' spaces.
                    sout &= connection.DeviceName & " " & connection.ConnectionStatus.ToString.Replace("_", " ")
                    If connection.ConnectionStatus <> NMApp.Devices.ActionResult.Success Then
                        bisOk = False
                    End If
                End If
            Next
            If bisOk Then
                If dict.Count = 1 Then
                    Return "Pager Connected"
                Else
                    Return "Pagers Connected"
                End If
            Else
                Return sout
            End If
        Else
            ' With no zone map at all, an empty string comes back and bisOk is left as the caller
            ' set it.
            Return ""
        End If

    End Function
End Class
End Namespace
