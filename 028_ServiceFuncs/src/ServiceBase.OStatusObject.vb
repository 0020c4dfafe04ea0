' Tracks a device's online status and copies changes in the online flag into the owning UALogic,
' saving that one property through DB.
Imports CR.ThreadClasses
Imports DAL.OBJ
Imports NMLogic.LogicServiceFuncs
Imports UpgraderApp.Registration
Imports PelroLia.FileClient

Partial Public Class ServiceBase
    Inherits SafeNewThread
    Implements NMLogic.LogicServiceFuncs.IServiceFunctions
    Implements SQLLib.Serv.Init.IWinServFunctions
    Implements IRegGrandparent
    Implements IGrandParent

#Region "Properties"
    Partial Public Class UALogic
        Inherits UserAvailable

        Partial Private Class SDeviceInfo
            Implements NMLogic.LogicServiceFuncs.ISDevicInfo

            Friend Class OStatusObject
                Inherits OnlineStatusObject
                ''' <summary>
                ''' Owner whose IsOnline is kept in step with this object and saved.
                ''' </summary>
                Private _parent As UALogic

                Public Sub New(isOnline As Boolean, isOnlineRequired As Boolean, parent As UALogic)
                    MyBase.New(isOnline, isOnlineRequired)
                    _parent = parent
                End Sub

                ''' <summary>
                ''' Shadows hides the base member, so calls made through a base-typed reference run
                ''' the base version instead.
                ''' </summary>
                Public Shadows Sub CompareResulsesult(test As IOnlineStatus)
                    ' Only a change in the online flag triggers the update and the database write.
                    If MyBase.IsOnline <> test.IsOnline Then
                        MyBase.IsOnline = test.IsOnline
                        _parent.IsOnline = test.IsOnline
                        DB.SaveObjectOneProperty(_parent, Prop.IsOnline)
                    End If


                    ' Copied on every call and never saved here.
                    MyBase.IsOnlineRequired = test.IsOnlineRequired
                End Sub
            End Class

        End Class

    End Class

#End Region

End Class
