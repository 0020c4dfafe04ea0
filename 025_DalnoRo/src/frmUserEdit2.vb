' Provides a DevExpress dialog for adding a new NMUser or editing an existing one, covering its
' access level, compliance event types and user group memberships. The constructor hands the user
' to a nested UserEdithandler, and when the form loads the handler's init binds either a fresh
' user or a clone of the given one to NMUserBindingSource. On save, the handler validates and
' saves the bound user and, for an edit, copies it back onto the original. It then adds or deletes
' NMUserUGroup link rows so they match the chosen group keys. The visible access-level editor
' depends on the login level passed in, and logging in from the bar can change it later.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraLayout.Utils

Imports DAL.OBJ
Imports SQLLib.Serv
Imports DORMERIX
Imports DORMERIX.Objects
Imports DORMERIX.Utilities
Imports NMApp
Imports DORMERIX.Common
Imports NMApp.Compliance
Imports AldaZa
Imports SQLLib
Imports SQLLib.Common
Imports CalviLio
Public Class frmUserEdit2
  Private _UserAddEditHandler As UserEdithandler
  ''' <summary>
  ''' When True, an existing user's groups are shown through ItemForUserGroups instead of the key
  ''' picker; the load handler decides which.
  ''' </summary>
  Private _bfromClient As Boolean
  Public Sub New(nmu As NMUser, Loginlevel As AccessLevels, Optional bfromclient As Boolean = True)
    MyBase.New()

    ' This call is required by the designer.
    InitializeComponent()
    _bfromClient = bfromclient
    ' Add any initialization after the InitializeComponent() call.
    _UserAddEditHandler = New UserEdithandler(nmu, Me)
    ' A supervisor login gets the operator1 layout, so only the access level string is shown,
    ' while every other level gets its own layout. The barLoginforAccess handler, by contrast,
    ' passes a supervisor level straight through.
    If Loginlevel <> AccessLevels.supervisor Then
      SetVisibleLevel(Loginlevel)
    Else
      SetVisibleLevel(AccessLevels.operator1)
    End If
  End Sub

  ''' <summary>
  ''' Shows exactly one of the four access-level layout items per level and hides compliance types
  ''' only for operator1. A level not listed in the cases leaves the layout as it was.
  ''' </summary>
  Private Function SetVisibleLevel(alevel As AccessLevels)
    Select Case alevel
      Case AccessLevels.operator1
        ItemforAccesslevelString.Visibility = LayoutVisibility.Always
        ItemForAdminALevel.Visibility = LayoutVisibility.Never
        ItemForSupervisorALevel.Visibility = LayoutVisibility.Never
        ItemForAccessLevel.Visibility = LayoutVisibility.Never
        ItemForComplianceTypes.Visibility = LayoutVisibility.Never


      Case AccessLevels.supervisor
        ItemforAccesslevelString.Visibility = LayoutVisibility.Never
        ItemForAdminALevel.Visibility = LayoutVisibility.Never
        ItemForSupervisorALevel.Visibility = LayoutVisibility.Always
        ItemForAccessLevel.Visibility = LayoutVisibility.Never
        ItemForComplianceTypes.Visibility = LayoutVisibility.Always

      Case AccessLevels.admin
        ItemforAccesslevelString.Visibility = LayoutVisibility.Never
        ItemForAdminALevel.Visibility = LayoutVisibility.Always
        ItemForSupervisorALevel.Visibility = LayoutVisibility.Never
        ItemForAccessLevel.Visibility = LayoutVisibility.Never
        ItemForComplianceTypes.Visibility = LayoutVisibility.Always

      Case AccessLevels.developer
        ItemforAccesslevelString.Visibility = LayoutVisibility.Never
        ItemForAdminALevel.Visibility = LayoutVisibility.Never
        ItemForSupervisorALevel.Visibility = LayoutVisibility.Never
        ItemForAccessLevel.Visibility = LayoutVisibility.Always
        ItemForComplianceTypes.Visibility = LayoutVisibility.Always

    End Select
  End Function


  Private Sub sbExit_Click(sender As Object, e As EventArgs)
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub frmUserEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    ' Enter moves focus to the next tab-stop control, searching nested controls, and does not wrap
    ' past the last one.
    If e.KeyCode = Keys.Enter Then
      Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
    End If
  End Sub

  Private Sub frmUserEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    ' The compliance checked combo displays each EventTypes holder's DisplayValue and stores its
    ' IntMember.
    Dim lcompl = EnumHolder.GetHolderList(Of EventTypes)
    ccbeComplinceTypes.Properties.DisplayMember = "DisplayValue"
    ccbeComplinceTypes.Properties.ValueMember = "IntMember"

    ccbeComplinceTypes.Properties.DataSource = lcompl

    Me.UserGroupBindingSource.DataSource = UserGroup.DB.GetAllByName


    ' init must run before the title is set and before the binding source is read below, because
    ' init is what puts the NMUser into NMUserBindingSource.
    _UserAddEditHandler.init()
    If _UserAddEditHandler.Nmuold Is Nothing Then
      Me.Text = "Add User"
    Else
      Me.Text = "Edit " + _UserAddEditHandler.Nmuold.NMUserName
    End If
    EnumLookupBuilder.UpdateLookup(Of AdminAlevel)(AdminALevelLookUpEdit)
    EnumLookupBuilder.UpdateLookup(Of SupervisorAlevel)(SupervisorALevelLookUpEdit)
    EnumLookupBuilder.UpdateLookup(Of AccessLevels)(AccessLevelLookUpEdit)
    Dim nmu As NMUser = CType(NMUserBindingSource.DataSource, NMUser)
    ' A new user opened from the client, or any user opened elsewhere, gets the group key picker;
    ' an existing user opened from the client gets the UserGroups item instead.
    If _bfromClient = True Then
      If nmu.IsNew Then
        ItemForUserGroupPKs.Visibility = LayoutVisibility.Always
        ItemForUserGroups.Visibility = LayoutVisibility.Never

      Else
        ItemForUserGroupPKs.Visibility = LayoutVisibility.Never
        ItemForUserGroups.Visibility = LayoutVisibility.Always

      End If
    Else
      ItemForUserGroupPKs.Visibility = LayoutVisibility.Always
      ItemForUserGroups.Visibility = LayoutVisibility.Never

    End If

    checkUserGroups.SetEditValue(nmu.NMUGPrimaryKeys)

  End Sub
  ''' <summary>
  ''' NMUser subclass whose type lookup still reports NMUser; UpdateUsergroups applies the same
  ''' group-link comparison as UserEdithandler.Save but makes itself the parent of new links.
  ''' </summary>
  Public Class NMUserLogic
    Inherits NMUser

    Public Overrides ReadOnly Property GetTypeLookup As Type
      Get
        Return GetType(NMUser)
      End Get
    End Property
    ''' <summary>
    ''' Errors come back through serr; if notifications are handled and no group is chosen, it
    ''' returns before touching any link.
    ''' </summary>
    Public Sub UpdateUsergroups(_nmuOld As NMUser, ByRef serr As String)
      Dim groupPks As List(Of Integer) = Me.UserGroupPKs.GetCSVIntList
      If Me.HandlesNotifications AndAlso (groupPks.Count = 0) Then
        serr = "Please choose at least one user group"
        Return
      End If
      If _nmuOld IsNot Nothing Then

        Dim oldGroupPks As List(Of Integer) = _nmuOld.UserGroupPKs.GetCSVIntList
        For Each i In oldGroupPks
          If Not groupPks.Contains(i) Then
            Dim sdr = UserGroup.DB.GetOneByPk(i)
            If sdr IsNot Nothing Then
              NMUserUGroup.DB.DeleteFromParents(sdr, _nmuOld)
            End If
          End If
        Next
        For Each k In groupPks
          If Not oldGroupPks.Contains(k) Then
            Dim newsdr As New NMUserUGroup
            newsdr.NMUser_Parent = Me
            newsdr.UserGroup_Parent = UserGroup.DB.GetOneByPk(k)
            NMUserUGroup.DB.SaveObject(newsdr)
          End If
        Next
        Dim gug = _nmuOld.UserGroups

      Else
        For Each k In groupPks
          Dim newsdr As New NMUserUGroup
          newsdr.NMUser_Parent = Me
          newsdr.UserGroup_Parent = UserGroup.DB.GetOneByPk(k)
          NMUserUGroup.DB.SaveObject(newsdr)
        Next

      End If

    End Sub

    Public Overrides Function DBCloneMe() As IDbCloneable
      Return MyBase.DBCloneMe()
    End Function
  End Class
  Public Class UserEdithandler

    Private _nmuOld As NMUser
    Private _parent As frmUserEdit2

    Public Sub New(nmu As NMUser, parent As frmUserEdit2)
      _parent = parent
      _nmuOld = nmu

    End Sub

    Public ReadOnly Property Nmuold As NMUser
      Get
        Return _nmuOld
      End Get
    End Property

    ''' <summary>
    ''' A new user defaults to operator1 with HandlesNotifications True, so Save demands at least
    ''' one group unless that flag is cleared. For an edit, the group list is loaded onto both the
    ''' original and the DBCloneMe result, and only the latter is bound, so form edits reach _nmuOld
    ''' only through Save.
    ''' </summary>
    Public Sub init()
      If _nmuOld Is Nothing Then
        Dim newnmu As New NMUser
        newnmu.AccessLevel = AccessLevels.operator1
        _parent.NMUserBindingSource.DataSource = newnmu
        newnmu.HandlesNotifications = True
      Else
        _nmuOld.NMUserUGroup_List = NMUserUGroup.DB.GetNMUserUGroups(_nmuOld)
        Dim nmu1 As NMUser = _nmuOld.DBCloneMe
        nmu1.NMUserUGroup_List = NMUserUGroup.DB.GetNMUserUGroups(_nmuOld)


        _parent.NMUserBindingSource.DataSource = nmu1


      End If
    End Sub
    Public Sub Save(ByRef serr As String)
      ' EndEdit pushes any pending edit from the bound controls into the object before it is
      ' validated.
      _parent.NMUserBindingSource.EndEdit()
      Dim nmu As NMUser = _parent.NMUserBindingSource.DataSource
      Dim ilist = nmu.UserGroupPKs.GetCSVIntList
      ' An empty serr on return means the save went through; any text is the message to show.
      If Not nmu.IsValid Then
        serr = nmu.sError
        Return
      End If
      ' The chosen groups are stored whether or not HandlesNotifications is set; only a user who
      ' handles notifications must have at least one.
      If nmu.HandlesNotifications Then
        If ilist.Count = 0 Then
          serr = "Please choose at least one user group"
          Return

        End If
      End If


      ' The user is saved before the link rows below are written, since those use nmu as their
      ' parent; for an edit, the saved values are then copied onto _nmuOld so the caller's object
      ' reflects them.
      nmu.SaveMe()
      If _nmuOld IsNot Nothing Then
        _nmuOld.NMUserUGroup_List = NMUserUGroup.DB.GetNMUserUGroups(_nmuOld)
        nmu.DBCopymeToTarget(_nmuOld)
      End If
      If nmu.HandlesNotifications Then
        ' Only users handling notifications get a UserAvailUpdate record, and only when none is
        ' found.
        UserAvailUpdate.DB.CreateifNotFound(nmu)
      End If

      If _nmuOld IsNot Nothing Then
        Dim oldGroupPks As List(Of Integer) = _nmuOld.UserGroupPKs.GetCSVIntList
        ' Keys on _nmuOld that are missing from ilist lose their link, and keys in ilist missing
        ' from _nmuOld gain one. For example, {1,2} against {2,3} deletes the link to group 1,
        ' adds one for group 3 and leaves group 2. A key whose group no longer loads is skipped
        ' when deleting.
        For Each i In oldGroupPks
          If Not ilist.Contains(i) Then
            Dim sdr = UserGroup.DB.GetOneByPk(i)
            If sdr IsNot Nothing Then
              NMUserUGroup.DB.DeleteFromParents(sdr, _nmuOld)
            End If
          End If
        Next
        For Each k In ilist
          If Not oldGroupPks.Contains(k) Then
            Dim newsdr As New NMUserUGroup
            newsdr.NMUser_Parent = nmu
            newsdr.UserGroup_Parent = UserGroup.DB.GetOneByPk(k)
            NMUserUGroup.DB.SaveObject(newsdr)
          End If
        Next
        Dim gug = _nmuOld.UserGroups

      Else
        ' A new user has no links yet, so every chosen key gets one.
        For Each k In ilist
          Dim newsdr As New NMUserUGroup
          newsdr.NMUser_Parent = nmu
          newsdr.UserGroup_Parent = UserGroup.DB.GetOneByPk(k)
          NMUserUGroup.DB.SaveObject(newsdr)
        Next

      End If

    End Sub

  End Class
  ''' <summary>
  ''' This returns the bound object, which for an edit is the clone from init rather than the
  ''' instance passed to the constructor.
  ''' </summary>
  Public ReadOnly Property NMUser As NMUser
    Get
      Return CType(NMUserBindingSource.DataSource, NMUser)
    End Get
  End Property
  ''' <summary>
  ''' Setting DialogResult closes a modal dialog without saving anything.
  ''' </summary>
  Private Sub barexit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
    Me.DialogResult = DialogResult.Cancel
  End Sub
  Private Sub barSave_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barSave.ItemClick
    Dim ser As String = ""
    _UserAddEditHandler.Save(ser)
    ' On an error the dialog stays open so the input can be corrected.
    If ser <> "" Then
      MsgBox(ser)
    Else
      Me.DialogResult = DialogResult.OK
      Me.Close()
    End If
  End Sub

  Private Sub barLoginforAccess_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barLoginforAccess.ItemClick
    ' A successful login re-lays out the access-level editors for the level that logged in; a
    ' failed one changes nothing.
    Dim aa = UserStatController.Inst.CheckUserLogin(AccessLevels.operator1, Me)
    If aa.ret Then
      SetVisibleLevel(aa.alevel)
    End If

  End Sub
End Class
