''' <summary>
''' Edit form for a connection record of the web-output type. The constructor marks the passed
''' connection as web output and hands it to a nested builder that drives loading and binding. After
''' load, the builder passes the bound record to the output-items control. The test button commits
''' pending edits, then runs a send test on a background task. ShowMessage appends each message to
''' the form's list box, and the read-only properties expose the form's bars, layout group and
''' binding source through IEditForm.
''' </summary>
Public Class frmWebOutPutEdit
    Implements AldaZa.Redesign.IEditForm

    Private _builder As EB

    Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection)
        MyBase.New()
        InitializeComponent()
        ' The type is set before the builder is created, so the builder only ever receives an
        ' object already marked as web output.
        nmcon.ConnectionType = NMApp.ConnectionType.WebOutPut
        _builder = New EB(nmcon.DB, Me, nmcon)
    End Sub
    Protected Overrides Sub ShowMessage(ByVal msg As String)
        ListBox1.Items.Add(msg)
    End Sub
    Private Class EB
    Inherits AldaZa.Redesign.EditForm.EditFormBuilder(Of DAL.OBJ.NMConnection)
        Public Sub New(ByVal listbuider As CR.Serv.IService(Of DAL.OBJ.NMConnection), ByVal frm As frmWebOutPutEdit, ByVal obj As DAL.OBJ.NMConnection)
            MyBase.New(listbuider, frm, obj)
        End Sub
        Private ReadOnly Property fm As frmWebOutPutEdit
            Get
                Return DirectCast(Me._frm, frmWebOutPutEdit)
            End Get
        End Property
        Public Overrides Sub AfterLoad(ByVal obj As DAL.OBJ.NMConnection)
            ' The record is read back from the binding source rather than taken from the obj
            ' parameter; if the data source is not an NMConnection, the items control gets no
            ' parent.
            Dim objSource As DAL.OBJ.NMConnection = TryCast(fm.NMConnectionBindingSource.DataSource, DAL.OBJ.NMConnection)
            If objSource IsNot Nothing Then
                fm.UcOutputItems1.SetParent(objSource)
            End If
        End Sub
    End Class
    Private Class nameoj
        Private _ino As GPI.IDisplayFieldObject

        Public Sub New(ByVal ino As GPI.IDisplayFieldObject)
            _ino = ino
        End Sub
        Public Overrides Function ToString() As String
            Return _ino.DisplayName
        End Function
        ''' <summary>
        ''' Falls back to 0 when the wrapped object does not implement IPK.
        ''' </summary>
        Public ReadOnly Property PrimaryKey() As Object
            Get
                Dim pk As GPI.IPK = TryCast(_ino, GPI.IPK)
                If pk IsNot Nothing Then
                    Return pk.PrimaryKey
                Else
                    Return 0
                End If
            End Get
        End Property
    End Class

    Private Sub frmNMConnectionEdit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ControlBox = False
    End Sub
    Public ReadOnly Property Frm() As Form Implements AldaZa.Redesign.IEditForm.Frm

        Get
            Return Me
        End Get
    End Property
    Public ReadOnly Property ExitBar() As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IEditForm.ExitBar
        Get
            Return BarExit
        End Get
    End Property

    Public ReadOnly Property SaveBar() As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IEditForm.SaveBar
        Get
            Return BarSave
        End Get
    End Property
    Public ReadOnly Property ControlGroup() As DevExpress.XtraLayout.LayoutControlGroup Implements AldaZa.Redesign.IEditForm.ControlGroup
        Get
            Return LayoutControlGroup1
        End Get
    End Property
    Public ReadOnly Property BindingSource() As BindingSource Implements AldaZa.Redesign.IEditForm.BindingSource
        Get
            Return NMConnectionBindingSource
        End Get
    End Property

    Private Sub barTest_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barTest.ItemClick
        ' Commits pending control edits into the bound NMConnection; without it, RunTest could
        ' read stale values.
        NMConnectionBindingSource.EndEdit()
        ' RunTest runs off the UI thread and nothing awaits it, so the click handler returns at
        ' once.
        Dim t As New Task(AddressOf RunTest)
        t.Start()
    End Sub
    Private Sub RunTest()
        Dim nmc As DAL.OBJ.NMConnection = TryCast(NMConnectionBindingSource.DataSource, DAL.OBJ.NMConnection)
        If nmc IsNot Nothing Then
            Dim dcc As New ServiceFuncs._Connections.Targets.NMWebOutputConnection(nmc)
            dcc.Writer = NMApp.Debugging.ServerDebugger.This
            NMApp.Debugging.ServerDebugger.This.DelegateForm = Me

            ' Only success is logged here; a failed test adds no message from this method.
            If dcc.SendTest() Then
                Me.LogMyMessage("ok")
            End If
        End If
    End Sub

End Class
