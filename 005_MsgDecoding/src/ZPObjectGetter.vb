' Resolves a message's identifiers to a zone-parent object: a machine, a zone sequence or a zone.
' BuildList must run first. It loads the zone sequences, indexes machines by identifier and calls
' the inner holder's Init, which indexes zones and sequences by identifier. Each lookup tries an
' exact machine match first. Next it tries a numeric id against the zone sequence list. The
' MessageBase overload then falls back to the message's zone and sequence identifiers through the
' holder.
Imports DAL.Interfaces
Imports DAL.OBJ
Imports NMApp.MessageParts

Public Class ZPObjectGetter

    Private _parent As Decoding.DecoderBase
    ''' <summary>
    ''' Zone sequences searched in list order by numeric id; replaced wholesale on each BuildList.
    ''' </summary>
    Private _lst As New List(Of ZoneSequence)
    ''' <summary>
    ''' Machines keyed by MachineIdentifier; empty identifiers are skipped and the first machine
    ''' seen keeps a duplicate key.
    ''' </summary>
    Private _dictnmMachine As New Dictionary(Of String, NMMachine)
    Private _SequencezoneHolder As New SequencezoneHolder()

    Public Sub New(parent As Decoding.DecoderBase)
        _parent = parent
    End Sub

    ''' <summary>
    ''' Until this runs, the lists and dictionaries are empty and every GetZPObject call returns
    ''' Nothing.
    ''' </summary>
    Public Sub BuildList()
        _lst.Clear()
        _dictnmMachine.Clear()
        _lst = ZoneSequence.DB.GetZoneSquencesandParents
        For Each am As NMMachine In NMMachine.DB.GetmachinesForService()
            If am.MachineIdentifier <> "" Then
                If Not _dictnmMachine.ContainsKey(am.MachineIdentifier) Then
                    _dictnmMachine.Add(am.MachineIdentifier, am)
                End If
            End If
        Next
        ' Rebuilds the zone and sequence indexes that the message-based fallback relies on.
        _SequencezoneHolder.Init()
    End Sub

    ''' <summary>
    ''' Lookup order is exact machine key, then the first zone sequence whose Contains accepts the
    ''' numeric id. For example, "12" with no machine key converts to 12 and returns the first
    ''' sequence containing 12. A value that passes IsNumeric but overflows CInt throws inside the
    ''' Try and yields Nothing.
    ''' </summary>
    Public Function GetZPObject(MachineId As String) As IZoneParentOBJ
        'lookup machine id
        If _dictnmMachine.ContainsKey(MachineId) Then Return _dictnmMachine(MachineId)
        'if not numeric should be a messparas
        'if  numeric should lookup zone from list
        If IsNumeric(MachineId) Then
            Dim iId As Integer
            Try
                iId = CInt(MachineId)
                For Each zs In _lst
                    If zs.Contains(iId) Then Return zs
                Next
            Catch ex As Exception
                Return Nothing
            End Try
        End If
        Return Nothing


    End Function

    ''' <summary>
    ''' Follows the same order as the string overload. If no machine or sequence matches, or the id
    ''' is not numeric, it falls back to the zone and sequence identifiers.
    ''' </summary>
    Public Function GetZPObject(mb As MessageBase) As IZoneParentOBJ
        'lookup machine id
        If _dictnmMachine.ContainsKey(mb.MachineId) Then Return _dictnmMachine(mb.MachineId)
        'if not numeric should be a messparas
        'if  numeric should lookup zone from list
        If IsNumeric(mb.MachineId) Then
            If IsNumeric(mb.MachineId) Then
                Dim iId As Integer
                Try
                    iId = CInt(mb.MachineId)
                    For Each zs In _lst
                        If zs.Contains(iId) Then Return zs

                    Next
                Catch ex As Exception
                    ' A conversion failure is logged and ends the lookup without reaching the
                    ' identifier fallback.
                    ADebug.DebugBase.Current?.WriteEX("GetZPObject", ex)
                    Return Nothing
                End Try
            Else
                ADebug.DebugBase.Current?.DebugWrite("Non Numeric Machine Id")
            End If
        End If
        ' Reached for non-numeric ids and for numeric ids that no listed sequence contains.
        Return _SequencezoneHolder.GetZPObject(mb)
    End Function

    Public Function GetZPObject(md As MessageData) As IZoneParentOBJ
        Return _SequencezoneHolder.GetZPObject(md)
    End Function

    Private Class SequencezoneHolder

        'zone is parent, has a dictionary of zone sequences
        Private _dictZH As New Dictionary(Of String, ZonesequencZoneHolder)
        Private _dictZS As New Dictionary(Of String, ZoneSequence)
        Friend Sub Init()
            _dictZH.Clear()
            _dictZS.Clear()
            Dim lstZones = Zone.DB.GetZonesandSequencesforService
            Dim tmpZone As ZonesequencZoneHolder
            Dim zoneIdentifier As String
            For Each zn In lstZones
                zoneIdentifier = zn.ZoneIdentifier
                ' A zone with an empty identifier is not indexed, but its sequences still are,
                ' because the inner loop runs regardless.
                If zoneIdentifier <> "" Then
                    If Not _dictZH.ContainsKey(zoneIdentifier) Then
                        tmpZone = New ZonesequencZoneHolder(zn)
                        _dictZH.Add(zoneIdentifier, tmpZone)
                    Else
                        tmpZone = _dictZH(zoneIdentifier)
                    End If
                End If
                For Each zs In zn.ZoneSequence_List
                    If zs.ZSIdentifier <> "" Then
                        ' The first sequence with a given identifier across all zones is the one
                        ' kept.
                        If Not _dictZS.ContainsKey(zs.ZSIdentifier) Then
                            _dictZS.Add(zs.ZSIdentifier, zs)
                        End If
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Linear scan matching PrimaryKey against md.ZoneSequence_ID; returns Nothing when nothing
        ''' matches.
        ''' </summary>
        Friend Function GetZPObject(md As MessageData) As IZoneParentOBJ
            For Each zs In _dictZS.Values
                If zs.PrimaryKey = md.ZoneSequence_ID Then
                    Return zs
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' No ZoneID means a global sequence lookup. A ZoneID alone returns the zone. With both,
        ''' the sequence is looked up within that zone. For example, zone "A" lacking sequence "S1"
        ''' returns zone A itself. An unknown zone gives Nothing.
        ''' </summary>
        Friend Function GetZPObject(mb As MessageBase) As IZoneParentOBJ
            If mb.ZoneID = "" Then
                'Not a zonestaff or volStaff message
                If Not _dictZS.ContainsKey(mb.ZoneSequenceID) Then Return Nothing
                Return _dictZS(mb.ZoneSequenceID)
            End If
            If mb.ZoneSequenceID = "" Then
                If Not _dictZH.ContainsKey(mb.ZoneID) Then Return Nothing
                Return _dictZH(mb.ZoneID).Zone
            Else
                Dim zs As ZoneSequence = Nothing
                If _dictZH.ContainsKey(mb.ZoneID) Then
                    zs = _dictZH(mb.ZoneID).Findzs(mb)
                End If

                If zs Is Nothing Then
                    If Not _dictZH.ContainsKey(mb.ZoneID) Then Return Nothing
                    Return _dictZH(mb.ZoneID).Zone
                End If
                Return zs
            End If
        End Function


    End Class
    ''' <summary>
    ''' Scopes sequence lookups to one zone using the dictionary the zone itself supplies.
    ''' </summary>
    Private Class ZonesequencZoneHolder
        Private _zone As Zone
        Private _dict As Dictionary(Of String, ZoneSequence)

        Public Sub New(zone As Zone)
            _zone = zone
            _dict = zone.GetZonesequencedict

        End Sub
        Friend ReadOnly Property Zone As Zone
            Get
                Return _zone
            End Get

        End Property

        ''' <summary>
        ''' Falls through to VB's default return of Nothing when the id is absent, which makes the
        ''' caller fall back to the zone.
        ''' </summary>
        Friend Function Findzs(mb As MessageBase) As ZoneSequence
            If _dict.ContainsKey(mb.ZoneSequenceID) Then
                Return _dict(mb.ZoneSequenceID)
            End If

        End Function



    End Class
    ''' <summary>
    ''' Collects the distinct parent zones of sequences, keyed by zone identifier.
    ''' </summary>
    Private Class ZsZoneParentHolder

        '<key zonestring, zone object
        Private _dict As New Dictionary(Of String, Zone)
        Private _zs As ZoneSequence
        Public Sub New(zs As ZoneSequence)
            _zs = zs
            ' The first parent is added unchecked, while AddZS keeps only the first zone seen per
            ' identifier.
            _dict.Add(zs.Zone_Parent.ZoneIdentifier, zs.Zone_Parent)
        End Sub

        Friend Sub AddZS(zs As ZoneSequence)
            Dim zsi As String = zs.Zone_Parent.ZoneIdentifier
            If Not _dict.ContainsKey(zsi) Then
                _dict.Add(zsi, zs.Zone_Parent)

            End If

        End Sub
    End Class


End Class
