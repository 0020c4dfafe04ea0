' Shared instance that attaches ServiceDevice objects to IHasdevice2 items by matching
' ServiceDevice2_ID. It loads the device list once per call instead of once per item. The two
' methods differ only in which device list they load.
Imports DAL.OBJ

''' <summary>
''' Updates all the device2/Connection that should be in lstst to avoid multiple updates
''' </summary>
''' <remarks></remarks>
Public Class SeviceDeviceTwoUpdater
    Private Shared _inst As SeviceDeviceTwoUpdater
    Public Shared ReadOnly Property Inst As SeviceDeviceTwoUpdater
        Get
            If _inst Is Nothing Then _inst = New SeviceDeviceTwoUpdater()
            Return _inst
        End Get
    End Property
    Private Sub New()
    End Sub
    Public Sub UpdateListWithDevice2andConnection(ByVal lst As IList)
        Dim dev2lst = ServiceDevice.DB.GetDevice2ListWithConParent
        Dim dev2dlist As New Dictionary(Of Integer, ServiceDevice)
        For Each tt As ServiceDevice In dev2lst
            ' A repeated primary key would make Dictionary.Add throw ArgumentException.
            dev2dlist.Add(tt.PrimaryKey, tt)
        Next tt
        For Each tt As DAL.Interfaces.IHasdevice2 In lst
            ' Items whose ID has no match keep their current parent. Every element of lst must
            ' implement IHasdevice2, or the loop's cast fails.
            If dev2dlist.ContainsKey(tt.ServiceDevice2_ID) Then tt.ServiceDevice2_Parent = dev2dlist(tt.ServiceDevice2_ID)
        Next tt
    End Sub

    Public Sub UpdateListWithDevice2(ByVal lst As IList)
        Dim dev2lst = ServiceDevice.DB.GetDevice2List
        Dim dev2dlist As New Dictionary(Of Integer, ServiceDevice)
        For Each tt As ServiceDevice In dev2lst
            dev2dlist.Add(tt.PrimaryKey, tt)
        Next tt
        For Each tt As DAL.Interfaces.IHasdevice2 In lst
            If dev2dlist.ContainsKey(tt.ServiceDevice2_ID) Then tt.ServiceDevice2_Parent = dev2dlist(tt.ServiceDevice2_ID)
        Next tt
    End Sub

End Class
