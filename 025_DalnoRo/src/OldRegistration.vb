' Asks TecCreate for the client program's registration result and maps it to one of five prebuilt
' IconMessage entries, indexed by the result value minus one. Init has to run first to fill the
' list, because with an empty list most results return Nothing. The entries are shared between
' calls. Each check attaches its raw result to the entry it returns, so that entry's Message can
' show days to expiry.
Imports System.Drawing
Imports DalnoRo.RegApp
Imports NMLogic.WelleRex
Public Class OldRegistration
    Implements IRegistration

    ''' <summary>
    ''' Entries are looked up by result value minus one, so their order must match the
    ''' RegistrationResult values, starting at the value 1.
    ''' </summary>
    Private _lst As New List(Of IconMessage)

#Region "singlton"
    Private Shared _inst As OldRegistration
    Public Shared ReadOnly Property Inst As OldRegistration
        Get
            ' The instance is created on first access and reused after that.
            If _inst Is Nothing Then _inst = New OldRegistration
            Return _inst
        End Get
    End Property
#End Region

    Public Sub Init() Implements IRegistration.Init
        ' The guard fills the list only once, so calling Init again leaves it unchanged.
        If _lst.Count = 0 Then
            _lst.Add(New IconMessage(NMApp.RegistrationResult.Active, My.Resources.BlueTick))
            _lst.Add(New IconMessage(NMApp.RegistrationResult.Active_Expires_Soon, My.Resources.Warning))
            _lst.Add(New IconMessage(NMApp.RegistrationResult.Active_Unconfirmed, My.Resources.Warning))
            _lst.Add(New IconMessage(NMApp.RegistrationResult.Account_On_Hold, My.Resources.Bank_Error))
            _lst.Add(New IconMessage(NMApp.RegistrationResult.No_Registration, My.Resources._Error))
        End If
    End Sub
    Public Function ClientCheckRegistration(ByVal bisstartup As Boolean) As IIconMessage Implements IRegistration.ClientCheckRegistration
        Dim rb As TecCreate.ResultandBuff = TecCreate.Inst.GetRegistrationResult(Nothing, TecCreate.ResultTypes.ClientProgram, bisstartup, "")
        ' For example, a result of 3 reads _lst(2), the third entry. With five entries, any result
        ' above 5, or a result that was not checked, returns Nothing.
        If rb.WasChecked AndAlso _lst.Count > (rb.Result - 1) Then
            ' The entry is shared, so attaching rb here overwrites whatever result the previous
            ' call left on it.
            _lst(rb.Result - 1).rb = rb
            Return _lst(rb.Result - 1)
        Else
            Return Nothing
        End If

    End Function
    Public Class IconMessage
        Implements IIconMessage
        Private _msg As NMApp.RegistrationResult
        Private _icon As Image
        Public Sub New(ByVal msg As NMApp.RegistrationResult, ByVal icon As Image)
            _icon = icon
            _msg = msg
        End Sub
        Public ReadOnly Property Icon As System.Drawing.Image Implements IIconMessage.Icon
            Get
                Return _icon
            End Get
        End Property
        Public ReadOnly Property Message As String Implements IIconMessage.Message
            Get
                ' Only Active_Expires_Soon uses the attached result. Without one, it falls back to
                ' the enum name like every other status.
                If _msg = NMApp.RegistrationResult.Active_Expires_Soon AndAlso Not rb Is Nothing Then
                    Return rb.DaysToExpirystr
                End If


                ' For example, Account_On_Hold is shown as "Account On Hold".
                Return _msg.ToString.Replace("_", " ")
            End Get
        End Property
        Public ReadOnly Property isred As Boolean Implements IIconMessage.isred
            Get
                ' Only on-hold and no-registration are red. The expiring-soon and unconfirmed
                ' states use Warning icons but are not red.
                Return _msg = NMApp.RegistrationResult.Account_On_Hold Or _msg = NMApp.RegistrationResult.No_Registration
            End Get
        End Property
        ''' <summary>
        ''' This stays Nothing until ClientCheckRegistration returns this entry.
        ''' </summary>
        Public rb As NMLogic.WelleRex.TecCreate.ResultandBuff
    End Class
End Class
