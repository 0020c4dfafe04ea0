' Two singleton controllers that add notify-group and zone images to the user-group image loading
' and hand out drawers that can paint those icons. UserImageController builds a map of notify
' events by primary key during loading, and both controllers pass that same map to their drawers.
' UserAvailablDrawController differs only in creating the drawer that also paints text cells and
' the focus border.
Imports DAL.OBJ
Imports CalviLio.ImageDrawing

Namespace ImageDrawing
Public Class UserImageController : Inherits UsergroupImageController

    Private Shared _inst As UserImageController
    Public Shared ReadOnly Property Inst As UserImageController
        Get
            If _inst Is Nothing Then
                _inst = New UserImageController
            End If
            Return _inst

        End Get
    End Property
    Protected _dictne As New Dictionary(Of Integer, NotifyEvent)
    Protected Overrides Function InitFromdb() As ImageFromDBBase

        Dim im = MyBase.InitFromdb()
        Dim lstg = NotifyGroup.DB.Getall


        im.AddToImagelist(Of NotifyGroup)(lstg)
        im.AddToImagelist(Of Zone)(Zone.DB.Getall)

        _dictne = New Dictionary(Of Integer, NotifyEvent)
        For Each ne In NotifyEvent.DB.GetNotifyEventsandNotifyGroup
            ' Dictionary.Add throws if two notify events share a primary key.
            _dictne.Add(ne.PrimaryKey, ne)
        Next
        _cellDrawer = New UserAllImageCellDrawer(_dictne, Me)

        Return im
    End Function
    Protected Overrides Function getnewcelldraver()
        ' InitRefresh calls this after InitFromdb, so the drawer receives the freshly filled map.
        Return New UserAllImageCellDrawer(_dictne, Me)

    End Function


End Class
Public Class UserAvailablDrawController : Inherits UserImageController
    Private Shared _inst As UserAvailablDrawController
    Public Shared ReadOnly Property Inst As UserAvailablDrawController
        Get
            If _inst Is Nothing Then
                _inst = New UserAvailablDrawController
            End If
            Return _inst

        End Get
    End Property
    Protected Overrides Function getnewcelldraver()
        Return New UserAvailableCellDrawer(_dictne, Me)
    End Function
End Class
End Namespace
