' Moves settings saved by the earlier form-info store into a CustomInfo. The work is done through
' one lazily created shared instance.
Imports NMApp.Client

Namespace Client
Public Class BackwardsCompat
    Implements IBackWardCompat202105
    Private Shared _inst As BackwardsCompat

    Public Shared ReadOnly Property Inst As BackwardsCompat
        Get
            If _inst Is Nothing Then
                _inst = New BackwardsCompat
            End If

            Return _inst
        End Get
    End Property


    ''' <summary>
    ''' Splitter distance, font, split-view flag and zone keys are copied only when a previous
    ''' FormInfo deserialises. The event exclusion list is set in every case, read from
    ''' NotifyEventFillter's file.
    ''' </summary>
    Sub InitialiseFromPreviousVersion(cu As CustomInfo) Implements IBackWardCompat202105.InitialiseFromPreviousVersion
        Dim prevInfo As FormInfo = FormInfo.Deserialise()

        ' we need to retrieves info from previous system
        If Not prevInfo Is Nothing Then
            cu.UserHeightpercentage = prevInfo.splitterdistance
            cu.Font.setFont(prevInfo.FI.GetFont)
            ' A fresh list replaces any existing zones, so only the previous zones remain.
            cu.ZoneList = New List(Of Integer)
            cu.ViewUsers = prevInfo.IsSplitView

            For Each z As FormInfo.ZoneNameNum In prevInfo.dictZones.Values
                cu.ZoneList.Add(z.Primarykey)
            Next
        End If

        cu.NEExcludeList = NotifyEventFillter.Inst.GetEventsExcludedIntlist
    End Sub
End Class


End Namespace
