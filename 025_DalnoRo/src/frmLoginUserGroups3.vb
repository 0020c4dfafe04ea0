' Edits which user groups a user belongs to and turns the edits into deletions and insertions of
' link rows. On load, all groups are listed and those already linked to the user are marked
' selected. Save does not write to the database; it wraps the original links, the user and the
' edited list in a UgSaver exposed through Usergroupsaver, so the caller runs SaveUserGroups after
' an OK result.
Imports DAL.OBJ

Public Class frmLoginUserGroups3


    Private _nmu As NMUser
    Private _lstug As List(Of UserGroup)
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


    End Sub

    Public Sub New(nmu As NMUser)

        ' This call is required by the designer.
        InitializeComponent()
        _nmu = nmu
    End Sub

    Private Sub frmLoginUserGroups_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim lstug2 = UserGroup.DB.GetAllByName()
        ' With no user passed to the constructor, the record with key 6 is loaded instead.
        If _nmu Is Nothing Then _nmu = NMUser.DB.GetOneByPk(6)
        NMUserBindingSource.DataSource = _nmu

        _lstug = UserGroup.DB.GetUgroupsFromNMUPk(_nmu.PrimaryKey)
            Dim idx As Integer
            For Each ug As UserGroup In _lstug
                ' IndexOf uses UserGroup's equality to find the matching entry in the separately
                ' loaded full list; groups not found there stay unselected.
                idx = lstug2.IndexOf(ug)
                If idx > -1 Then
                    lstug2(idx).IsSelected = True
                End If
            Next
            UserGroupBindingSource.DataSource = lstug2
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        Me.DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
        Dim lst = TryCast(UserGroupBindingSource.DataSource, List(Of UserGroup))
        ' If the binding source no longer holds a List(Of UserGroup), no saver is created, so the
        ' caller should check Usergroupsaver for Nothing even after OK.
        If lst IsNot Nothing Then
            Usergroupsaver = New UgSaver(_lstug, _nmu, lst)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Public Class UgSaver
        Private _lstug As List(Of UserGroup)
        Private _nmu As NMUser
        Private _lst As List(Of UserGroup)
        Public ReadOnly Property Nmu() As NMUser
            Get
                Return _nmu
            End Get
        End Property
        Public Sub New( lstug As List(Of UserGroup), nmu As NMUser,lst As List(Of UserGroup))
            _lstug = lstug
            _nmu = nmu
            _lst = lst
        End Sub
        ''' <summary>
        ''' Groups that were linked but are now unchecked lose their link row, and checked groups
        ''' missing from the original links gain one; unchanged groups are not touched.
        ''' </summary>
        Public Sub SaveUserGroups()
            Dim idx As Integer
            For Each ug In _lstug
                idx = _lst.IndexOf(ug)
                If idx > -1 Then
                    If Not _lst(idx).IsSelected Then
                        NMUserUGroup.DB.DeleteFromParents(ug, _nmu)
                    End If
                End If
            Next
            For Each ug In _lst
                If ug.IsSelected Then
                    idx = _lstug.IndexOf(ug)
                    If idx = -1 Then
                        Dim N As New NMUserUGroup()
                        N.NMUser_Parent = _nmu
                        N.UserGroup_Parent = ug
                        NMUserUGroup.DB.SaveObject(N)
                    End If
                End If
            Next
        End Sub
    End Class

    Public Property Usergroupsaver As UgSaver
End Class
