' Builds a form that, when it loads, decodes the stored message through the given DbMappControl,
' binds the resulting CurrentMessage, and lists log lines in a grid. Before decoding, the load
' handler sets the logger's DelegateForm to this form, and ShowMessage adds each message it
' receives to both the private list and the grid's binding list.
Imports CR.KV
Imports NMControls
Imports DAL.OBJ
Imports ADebug
Imports MsgDecoding.Decoding
Imports DebugSettings

Public Class frmMappingResult
    Inherits DelegateForm
    Private _LogMessagelist As New List(Of String)
    Private _msg As String
    Private _DbMappControl As DbMappControl
    Private _nmcon As NMConnection

    Public Sub New()
        InitializeComponent()
        ' The other constructor skips this step because the Load handler sets the same empty list.
        StringWrapperBindingSource.DataSource = New List(Of CR.KV.KeyValueStrings)
    End Sub

    Public Sub New(msg As String, decoder As DbMappControl, nmcon As NMConnection)
        ' This call is required by the designer.
        InitializeComponent()
        _msg = msg
        _DbMappControl = decoder
        _nmcon = nmcon
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub AddLogMsg(ByVal str As String)
        _LogMessagelist.Add(str)
        ' The cast requires the data source to be the List assigned in Load or in the
        ' parameterless constructor.
        DirectCast(StringWrapperBindingSource.DataSource, List(Of CR.KV.KeyValueStrings)).Add(New KeyValueStrings(str))
    End Sub

    Protected Overrides Sub ShowMessage(msg As String)
        AddLogMsg(msg)
    End Sub

    Private Sub barExit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles barExit.ItemClick
        AllowLog = False
        Me.Close()
    End Sub

    Public Sub setcm(cm As CurrentMessage)
        Me.CurrentMessageBindingSource.DataSource = cm
    End Sub

    Private Sub frmMappingResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        StringWrapperBindingSource.DataSource = New List(Of CR.KV.KeyValueStrings)
        CalviLio.CustomMapper2.Inst.SetCustomColumns(GridView1, True, True)
        If _DbMappControl IsNot Nothing Then
            GetLogger.DelegateForm = Me
            ' An empty CurrentMessage is bound first, so it stays on the form if Decode returns
            ' Nothing.
            setcm(New CurrentMessage)
            Dim cm As CurrentMessage = _DbMappControl.Decode(_msg, GetLogger, _nmcon, Nothing)
            If cm IsNot Nothing Then
                setcm(cm)
                GridView1.RefreshData()
            End If
        End If

        ' AllowLog is turned on even when no decoder was supplied.
        AllowLog = True
    End Sub

    Private ReadOnly Property GetLogger As IDebugWriter
        Get
            Return NMApp.Debugging.ClientDebugger.This
        End Get
    End Property
End Class
