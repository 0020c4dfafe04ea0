' Single shared service for CMeStayArea records, loaded with their owning device.
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class CMeStayAreaServices
    Inherits NMService(Of CMeStayArea)
    Private Shared _inst As CMeStayAreaServices
    Dim prop As CMeStayArea.lProp
    Public Shared ReadOnly Property Inst() As CMeStayAreaServices
        Get
            If _inst Is Nothing Then
                _inst = New CMeStayAreaServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = CMeStayArea.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlObject.JoinInfo)
        ' The inner join drops stay areas that have no device.
        sqldata.InnerJoin(prop.CMeDevice_Parent)
    End Sub
    Public Function SampleFunction() As List(Of CMeStayArea)
        Dim obj As New CMeStayArea
        obj.SqlData()
        Return GetListFromQuery(obj.SqlData)
    End Function
    Public Function GetfromDevice(dev As CMeDevice) As List(Of CMeStayArea)
        Dim obj As New CMeStayArea
        ' The filter is set on the device join returned by InnerJoin, comparing prop.PrimaryKey
        ' with dev.PrimaryKey; a non-empty result blocks device deletion in CMeDeviceServices.
        obj.SqlData.InnerJoin(prop.CMeDevice_Parent).Where(prop.PrimaryKey, dev.PrimaryKey)
        Return GetListFromQuery(obj.SqlData)
    End Function

End Class

End Namespace
