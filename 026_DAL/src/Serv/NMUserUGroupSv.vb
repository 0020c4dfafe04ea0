Namespace Serv

    ''' <summary>
    ''' Service for the link rows that tie an NMUser to a UserGroup.
    ''' </summary>
    Public Class NMUserUGroupSv
        Inherits NMService(Of OBJ.NMUserUGroup)

        ''' <summary>
        ''' Shared instance, created on first use of Inst and reused afterwards.
        ''' </summary>
        Private Shared _inst As NMUserUGroupSv

        Private prop As OBJ.NMUserUGroup.XProp

        Private Sub New()
            prop = OBJ.NMUserUGroup.Prop
        End Sub

        ''' <summary>
        ''' Get instance of the Service.
        ''' </summary>
        Public Shared ReadOnly Property Inst As NMUserUGroupSv
            Get
                If _inst Is Nothing Then
                    _inst = New NMUserUGroupSv
                End If
                Return _inst
            End Get
        End Property

        ''' <summary>
        ''' Runs a single delete that removes every link row matching both this group and this user,
        ''' including any duplicates.
        ''' </summary>
        Public Sub DeleteFromParents(ByVal ug As OBJ.UserGroup, ByVal nmu As OBJ.NMUser)
            With GetNewJoin()
                .Where(prop.UserGroup_Parent, ug)
                .Where(prop.NMUser_Parent, nmu)
                PerformActionQuery(.GetMe, SQLLib.SqlObject.JoinInfo.queryTypes.Delete)
            End With
        End Sub

        ''' <summary>
        ''' Inner joins on both parents, so a link row that lacks its group or its user is left out
        ''' of Getall.
        ''' </summary>
        Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
            With sqldata
                .InnerJoin(prop.UserGroup_Parent)
                .InnerJoin(prop.NMUser_Parent)
            End With
        End Sub

        Public Function GetNMUserUGroups(ByVal nmu As OBJ.NMUser) As List(Of OBJ.NMUserUGroup)
            ' A Nothing user gives an empty list instead of a query.
            If nmu Is Nothing Then
                Return New List(Of OBJ.NMUserUGroup)
            End If
            Dim obj As New OBJ.NMUserUGroup
            Dim list As List(Of OBJ.NMUserUGroup)
            With obj.SqlData
                .InnerJoin(prop.UserGroup_Parent)

                Dim x As SQLLib.SqlObject.JoinInfo = .InnerJoin(prop.NMUser_Parent)

                ' The primary-key condition is placed on the NMUser join, which restricts the
                ' links to those of nmu. Each link comes with its UserGroup loaded.
                x.Where(prop.PrimaryKey, nmu.PrimaryKey)
            End With
            list = GetListFromQuery(obj.SqlData)

            Return list
        End Function
        ''' <summary>
        ''' Returns True when at least one link row points to the given group. The whole list is
        ''' loaded only so it can be counted.
        ''' </summary>
        Public Function CheckNMUserUGroups(ByVal ug As OBJ.UserGroup) As Boolean
            Dim list As List(Of OBJ.NMUserUGroup)
            Dim o As New OBJ.NMUserUGroup
            With o.SqlData
                Dim x = .InnerJoin(prop.UserGroup_Parent)
                x.Where(prop.PrimaryKey, ug.PrimaryKey)
            End With
            list = GetListFromQuery(o.SqlData)
            If list.Count > 0 Then
                Return True
            Else
                Return False
            End If
        End Function
    End Class

End Namespace
