' Reads CMeStayArea records, each joined to its device, through one shared service that Inst
' creates on first use. GetfromDevice supplies the stay-area list that the device service checks
' before it allows a device to be deleted.
Imports DAL.OBJ
Namespace Serv
Public Class CMeStayAreaSv
Inherits NMService(Of CMeStayArea)
    Private Shared _inst As CMeStayAreaSv
    Private prop As CMeStayArea.XProp
    Public Shared ReadOnly Property Inst() As CMeStayAreaSv
        Get
            If _inst Is Nothing Then _inst = New CMeStayAreaSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CMeStayArea.Prop
    End Sub


    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        ' Because this is an inner join, get-all does not return stay areas that have no device
        ' row.
        sqldata.InnerJoin(prop.CMeDevice_Parent)
    End Sub
    Public Function SampleFunction() As List(Of CMeStayArea)
        Dim od As New DAL.OBJ.CMeStayArea
        With od.SqlData

            Return GetListFromQuery(od.SqlData)

        End With


    End Function

    Public Function GetfromDevice(dev As CMeDevice) As List(Of CMeStayArea)
        Dim sa As New CMeStayArea
        Dim lst As List(Of CMeStayArea)
        With sa.SqlData
            With .InnerJoin(prop.CMeDevice_Parent)
                ' The filter sits on the device join and uses the passed device's primary key. dev
                ' must not be Nothing, because its key is read.
                .Where(prop.PrimaryKey, dev.PrimaryKey)
            End With
            lst = GetListFromQuery(sa.SqlData)

        End With
        Return lst

    End Function

End Class

End Namespace
