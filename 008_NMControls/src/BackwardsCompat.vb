' Copies settings from a previously saved form-info record into a CustomInfo object. It carries
' over the splitter distance as the user height percentage, the font, the split-view flag and zone
' primary keys, then refreshes the excluded notification events. Callers reach a single lazily
' created instance through Inst.
Imports NMApp.Client
Imports NMLogic.Client

Public Class BackwardsCompat
    Implements NMApp.Client.CustomInfo.IBackWardCompat
    Private Shared _inst As BackwardsCompat

    Public Shared ReadOnly Property Inst() As BackwardsCompat
        Get
            If _inst Is Nothing Then
                _inst = New BackwardsCompat
            End If
            Return _inst
        End Get
    End Property
    Public Sub InitialiseFromPreviousVersion(cu As NMApp.Client.CustomInfo) Implements NMApp.Client.CustomInfo.IBackWardCompat.InitialiseFromPreviousVersion
        Dim fi As NMLogic.FormInfo = NMLogic.FormInfo.Deserialise()
        If fi IsNot Nothing Then
            cu.UserHeightpercentage = fi.splitterdistance
            cu.Font.setFont(fi.FI.GetFont)

        End If

        ' ZoneList is replaced with a fresh list, so after this the only zones are fi's dictionary
        ' values, in that dictionary's enumeration order.
        If fi IsNot Nothing Then
            cu.UserHeightpercentage = fi.splitterdistance
            cu.Font.setFont(fi.FI.GetFont)
            cu.ZoneList = New List(Of Integer)
            cu.ViewUsers = fi.IsSplitView
            For Each z As NMLogic.FormInfo.ZoneNameNum In fi.dictZones.Values
                cu.ZoneList.Add(z.Primarykey)
            Next
        End If
        ' This runs even when no previous form info was found, so the exclude list is set in every
        ' case.
        cu.NEExcludeList = NotifyEventFillter.Inst.GetEventsExcludedIntlist
    End Sub
End Class
