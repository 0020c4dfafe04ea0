''' <summary>
''' Declares the contract for building a member group lookup and fetching groups by identifier and
''' name.
''' </summary>
Public Interface IMemberGroupGetter

    Sub BuildMemberGroupDict()
    Function GetMemberGroup(GroupIdentifier As String, GroupName As String) As DAL.OBJ.MemberGroup


End Interface
