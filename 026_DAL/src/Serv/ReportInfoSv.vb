' Two singleton data services: one for ReportInfo rows and one for the ReportInfoUser rows that
' link a report to an NMUser. Report lookups filter by name or key and pull in the link rows, and
' some also pull in each linked user. The link service lists the links for one user or one report,
' with the other side joined. Each method builds a new query on a fresh object's SqlData and
' passes it to the inherited list or single-row fetch.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Namespace Serv


Public Class ReportInfoSv
  Inherits NMService(Of ReportInfo)


#Region "singleton"

  Private Shared _inst As ReportInfoSv
  Public Shared ReadOnly Property Inst() As ReportInfoSv
    Get
      If _inst Is Nothing Then _inst = New ReportInfoSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As ReportInfo.XProp = ReportInfo.Prop

#End Region

  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    'this may be used to add joins and other things

  End Sub


  Public Function FindExistingRI(sname As String) As ReportInfo
    Dim ri As New ReportInfo
    With ri.SqlData
      .Where(prop.ReportName, sname)
      ' Because of the inner join, a report with no ReportInfoUser rows is not found even when its
      ' name matches.
      .InnerJoin(prop.ReportInfoUser_list)

      Return GetOne(ri.SqlData)
    End With
  End Function
  ''' <summary>
  ''' A report is returned only if it has at least one link row that has a user; links without a
  ''' user are dropped by the inner joins.
  ''' </summary>
  Public Function GetRIandChildrenbyPK(pk As Integer) As ReportInfo
    Dim ri As New ReportInfo
    With ri.SqlData
      .Where(prop.PrimaryKey, pk)
      With .InnerJoin(prop.ReportInfoUser_list)
        .InnerJoin(ReportInfoUser.Prop.NMUser_Parent)
      End With
      Return GetOne(ri.SqlData)

    End With
  End Function
  ''' <summary>
  ''' Generic form of the overload below, for types deriving from ReportInfo. The New constraint
  ''' lets rinf be constructed, and prop still names ReportInfo's fields, which the subtype
  ''' inherits.
  ''' </summary>
  Public Function GetReportInfosandParents(Of t As {New, ReportInfo})() As List(Of t)
    Dim rinf As New t
    With rinf.SqlData
      With .OuterJoin(prop.ReportInfoUser_list)
        .OuterJoin(ReportInfoUser.Prop.NMUser_Parent)

      End With
    End With

    Return GetListFromQuery(rinf.SqlData)
  End Function
  ''' <summary>
  ''' Outer joins keep reports with no link rows, and links with no user.
  ''' </summary>
  Public Function GetReportInfosandParents() As List(Of ReportInfo)
    Dim rinf As New ReportInfo
    With rinf.SqlData
      With .OuterJoin(prop.ReportInfoUser_list)
        .OuterJoin(ReportInfoUser.Prop.NMUser_Parent)

      End With
    End With

    Return GetListFromQuery(rinf.SqlData)
  End Function

  ''' <summary>
  ''' This override adds nothing; it passes straight to the base save.
  ''' </summary>
  Public Overrides Function SaveObject(obj As ReportInfo) As Boolean
    Return MyBase.SaveObject(obj)
  End Function


End Class
Public Class ReportInfoUserSv
  Inherits NMService(Of ReportInfoUser)


#Region "singleton"

  Private Shared _inst As ReportInfoUserSv
  Public Shared ReadOnly Property Inst() As ReportInfoUserSv
    Get
      If _inst Is Nothing Then _inst = New ReportInfoUserSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As ReportInfoUser.XProp = ReportInfoUser.Prop

#End Region

  Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
    'this may be used to add joins and other things

  End Sub

  ''' <summary>
  ''' Only links that belong to nmuser and whose report exists survive the inner join.
  ''' </summary>
  Public Function GetReportInfosFromUser(nmuser As NMUser) As List(Of ReportInfoUser)
    Dim riu As New ReportInfoUser
    With riu.SqlData
      .Where(prop.NMUser_Parent, nmuser)
      Dim rijn As SqlObject.JoinInfo = .InnerJoin(prop.ReportInfo_Parent)
      Return GetListFromQuery(riu.SqlData)
    End With
  End Function
  ''' <summary>
  ''' Both parents are joined with inner joins, so only links to ri that have an existing user are
  ''' returned.
  ''' </summary>
  Public Function GetInfosUsersFromRI(ri As ReportInfo) As List(Of ReportInfoUser)
    Dim riu As New ReportInfoUser

    With riu.SqlData
      .Where(prop.ReportInfo_Parent, ri)
      Dim juser = .InnerJoin(prop.NMUser_Parent)
      Dim rijn As SqlObject.JoinInfo = .InnerJoin(prop.ReportInfo_Parent)


      Return GetListFromQuery(riu.SqlData)
    End With
  End Function

End Class
End Namespace
