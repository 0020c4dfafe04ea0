Imports DevExpress.XtraGrid.Views.Grid
Imports NMControls

Partial Public Class frmCurrentMessage
    Partial Public Class PopUpMenuHandler
        ''' <summary>
        ''' A screen whose grid and user view the call-board popup menu works on (frmCurrentMessage,
        ''' frmCurrentUsers). Its form, Customise, CMGrid and infotype are those of IClientForm.
        ''' </summary>
        Public Interface IUserPopForm
            Inherits Customisation.New.IClientForm
            Shadows ReadOnly Property gvcurrentMessage As GridView
            Shadows ReadOnly Property Userview1 As UserAvailableView
        End Interface
    End Class
End Class
