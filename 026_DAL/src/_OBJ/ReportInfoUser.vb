' Links one NMUser to one ReportInfo as a row of table ReportInfoUsers (key ReportInfoUser_ID).
' ReportInfo creates these links in SaveEmailUsersfrom and reads their users back in GetEmailusrs
' and ReportUsers. Each link is saved through the shared ReportInfoUserSv instance, either whole
' or one property at a time.
Imports NMApp
Imports SQLLib


Namespace OBJ
    Public Class ReportInfoUser : Inherits SqlObject

        Private Shared _Prop As XProp
        Public Shared ReadOnly Property Prop As XProp
            Get
                If _Prop Is Nothing Then _Prop = New XProp
                Return _Prop
            End Get
        End Property
        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "ReportInfoUsers"
            End Get
        End Property

        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "ReportInfoUser_ID"
            End Get
        End Property

        ''' <summary>
        ''' The user side of the link; it may be Nothing, and UserName then reports a blank name.
        ''' </summary>
        Protected _NMUser_Parent As NMUser
        Public Overridable Property NMUser_Parent() As NMUser
            Get
                Return Me._NMUser_Parent
            End Get
            Set(ByVal value As NMUser)
                Me._NMUser_Parent = value

            End Set
        End Property

        Protected _ReportInfo_Parent As ReportInfo
        Public Overridable Property ReportInfo_Parent() As ReportInfo
            Get
                Return Me._ReportInfo_Parent
            End Get
            Set(ByVal value As ReportInfo)
                Me._ReportInfo_Parent = value

            End Set
        End Property

        ''' <summary>
        ''' DB and Srv return the same shared ReportInfoUserSv instance.
        ''' </summary>
        Shared ReadOnly Property DB As DAL.Serv.ReportInfoUserSv
            Get
                Return Serv.ReportInfoUserSv.Inst
            End Get
        End Property

        Shared ReadOnly Property Srv As DAL.Serv.ReportInfoUserSv
            Get
                Return Serv.ReportInfoUserSv.Inst
            End Get
        End Property

        Public Sub SaveMe()
            Srv.SaveObject(Me)

        End Sub

        ''' <summary>
        ''' Saves only the column named by sprop, for example Prop.NMUser_Parent.
        ''' </summary>
        Public Sub SaveOneProperty(sprop As String)
            Srv.SaveObjectOneProperty(Me, sprop)
        End Sub

        ''' <summary>
        ''' Blank when no user is attached, so ReportUsers can join names without a Nothing check.
        ''' </summary>
        Public ReadOnly Property UserName As String
            Get
                If _NMUser_Parent IsNot Nothing Then Return _NMUser_Parent.Name
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Name constants for the two parent links, matching the property names.
        ''' </summary>
        Public Class XProp : Inherits PropListBase
            Public NMUser_Parent As String = "NMUser_Parent"
            Public ReportInfo_Parent As String = "ReportInfo_Parent"
        End Class
    End Class

End Namespace
