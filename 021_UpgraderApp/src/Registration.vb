' Holds the shared registration vocabulary: a port constant, application-group names, the
' interface a host program implements to report and receive registration state, status and error
' enums, and an exception family. The enums carry alias members that reuse existing values, so
' several names compare equal. Buidexception turns a status plus an error code into the matching
' nested exception subclass. It consults the status only when the error code is NoError and
' returns Nothing for any pair it does not map.
Imports CodeRepository
Imports CR
Imports CR.Bytes
Imports CR.Bytes.Extensions

Public Class Registration
  Public Const REGISTRATIONPORT As Integer = 9789
  Public Const CashTrax As String = "CashTrax"
  Public Const SelbeNor As String = "SelbeNor"
  Public Const Test_Site As String = "Test Site"

  ''' <summary>
  ''' Implemented by a host program, which supplies its site name and group and receives each status
  ''' with the reply bytes through SetRegistrationStatus.
  ''' </summary>
  Public Interface IRegGrandparent
    Function GetSiteName() As String
    ReadOnly Property ApplicationGroup As ApplicationGroups
    Sub SetRegistrationStatus(ByVal regstatus As RegStatus, ByVal bas As ByteAppender)
    ''' <summary>
    ''' False turns the periodic check off for this program.
    ''' </summary>
    ReadOnly Property ShouldCheckReg As Boolean
    Property IsStarting As Boolean
  End Interface

  ''' <summary>
  ''' Reg.AddGroupName puts the member name in its subkey, so renaming a member changes the registry
  ''' key it writes.
  ''' </summary>
  Public Enum ApplicationGroups
    CashTrax = 1
    SelbeNor = 2
  End Enum

  ''' <summary>
  ''' Alias members reuse earlier values, so OK equals Registered and a Select Case on one matches
  ''' the other. For such shared values Enum.ToString may print either name, which shows in
  ''' exception messages.
  ''' </summary>
  Public Enum RegStatus
    NotSet = 0
    Registered = 1
    ' active license'
    InGracePeriod = 2
    ' after license has expired grace period will expire 7 days after that'
    DecryptionError = 4
    ' has to be renwerd if site identifications has changed
    SiteNameChange = 5
    ' license exists in database but it is offline/expired'
    NeverRegistered = 6
    'license exists in the database but has not yet been activated
    OffLineTooLog = 7
    Expired = 8
    ' The names the registration client (PelroLia.RegService) uses.
    None = NeverRegistered
    NotFound = NeverRegistered
    GracePeriod = InGracePeriod
    UnknownDate = OffLineTooLog
    TooLate = OffLineTooLog
    Unknown = NotSet
    ''' <summary>
    ''' Failed, Revoked and Invalid have no mapping in Buidexception, so with NoError it returns
    ''' Nothing for them.
    ''' </summary>
    Failed = 9
    Revoked = 10
    Invalid = 11
    ' The names the back office's status icon (SelbeNor frmMain) uses.
    OK = Registered
    WILLEXPIRE = InGracePeriod
    NOAPPPROVED = NeverRegistered
    CLIENTADVISOR = DecryptionError
    DEADLINEHAVEPASSED = OffLineTooLog
    CANTREACHSERVER = Failed
    NOCONNECTION = NotSet
  End Enum

  ''' <summary>
  ''' NoError is 4, not 0. A default NotSet value therefore counts as an error in message text and
  ''' sends Buidexception down its error branch, where no case matches.
  ''' </summary>
  Public Enum RegErrors
    NotSet = 0
    NoError = 4
    NoApplicationGroup = 5
    SiteNameChangedAtClient = 6
    NoSite = 7
    NoFirstSiteNameUploaded = 8
    ' The names the registration client (PelroLia.RegService) uses.
    Success = NoError
    OK = NoError
    NoAppGroup = NoApplicationGroup
    SiteNameChanged = SiteNameChangedAtClient
    NoSiteRecord = NoSite
    SiteNameNotStored = NoFirstSiteNameUploaded
  End Enum

  Public Class RegistrationException
    Inherits Exception


    Public Sub New(ByVal msg As String)
      MyBase.New(msg)
    End Sub

    Private Class Errinfo
      Public preamble As String, regstatus As Registration.RegStatus, regerr As Registration.RegErrors
      Public Sub New(ByVal preamble As String, ByVal regstatus As Registration.RegStatus, ByVal regerr As Registration.RegErrors)
        Me.preamble = preamble
        Me.regstatus = regstatus
        Me.regerr = regerr
      End Sub

      Friend Function GetMessage()
        ' With status Expired the result is "preamble status: Expired", followed by " replydata
        ' error: " and the error name unless regerr is NoError.
        If regerr <> Registration.RegErrors.NoError Then
          Return preamble & " status: " & regstatus.ToString & " replydata error: " & regerr.ToString
        Else
          Return preamble & " status: " & regstatus.ToString
        End If
      End Function
    End Class

    ''' <summary>
    ''' Unlike Errinfo.GetMessage, this always appends the error part, even for NoError.
    ''' </summary>
    Public Sub New(ByVal preamble As String, ByVal regstatus As Registration.RegStatus, ByVal regerr As Registration.RegErrors)
      MyBase.New(preamble & " status: " & regstatus.ToString & " replydata error: " & regerr.ToString)
    End Sub

    Public Sub New(ByVal preamble As String, ByVal regstatus As Registration.RegStatus)
      MyBase.New(preamble & " status: " & regstatus.ToString)
    End Sub
    ''' <summary>
    ''' A caller that throws the result needs a Nothing check, since Throw Nothing raises a
    ''' NullReferenceException instead. Registered with NoError is one pair that yields Nothing.
    ''' </summary>
    Public Shared Function Buidexception(ByVal preamble As String, ByVal regstatus As Registration.RegStatus, ByVal regerr As Registration.RegErrors) As RegistrationException
      Dim err As RegistrationException = Nothing
      Dim ei As New Errinfo(preamble, regstatus, regerr)
      Dim msg = ei.GetMessage
      If regerr = RegErrors.NoError Then
        Select Case regstatus
          Case RegStatus.Expired
            err = New RegistrationExpiredException(msg)
          Case RegStatus.DecryptionError
            err = New RegistrationDecryptionException(msg)
          Case RegStatus.NeverRegistered
            err = New NeverRegisteredException(msg)
          Case RegStatus.OffLineTooLog
            err = New RegistrationOfflinetoolongException(msg)
          Case RegStatus.SiteNameChange
            err = New RegistrationSiteNameChangedException(msg)
        End Select
      Else
        Select Case regerr
          Case RegErrors.NoSite
            err = New RegistrationNoSiteFoundException(msg)
          Case RegErrors.NoApplicationGroup
            err = New RegistrationNoApplicationGroupException(msg)
          Case RegErrors.SiteNameChangedAtClient
            err = New RegistrationSiteNameChangedAtClientException(msg)
          Case RegErrors.NoFirstSiteNameUploaded
            err = New RegistrationNoFirstSiteNameUploadedException(msg)
        End Select
      End If
      Return err
    End Function

    ''' <summary>
    ''' These subclasses add only a distinct type, so callers can Catch each case separately while
    ''' the message stays the one passed in.
    ''' </summary>
    Public Class RegistrationExpiredException
      Inherits RegistrationException

      Public Sub New(ByVal msg As String)
        MyBase.New(msg)
      End Sub
    End Class

    Public Class RegistrationDecryptionException
      Inherits RegistrationException

      Public Sub New(ByVal msg As String)
        MyBase.New(msg)
      End Sub
    End Class

    Public Class NeverRegisteredException
      Inherits RegistrationException

      Public Sub New(ByVal msg As String)
        MyBase.New(msg)
      End Sub
    End Class

    Public Class RegistrationOfflinetoolongException
      Inherits RegistrationException

      Public Sub New(ByVal msg As String)
        MyBase.New(msg)
      End Sub
    End Class

    Public Class RegistrationSiteNameChangedException
      Inherits RegistrationException

      Public Sub New(ByVal msg As String)
        MyBase.New(msg)
      End Sub
    End Class

    Public Class RegistrationNoSiteFoundException
      Inherits RegistrationException

      Public Sub New(ByVal msg As String)
        MyBase.New(msg)
      End Sub
    End Class

    Public Class RegistrationNoApplicationGroupException
      Inherits RegistrationException

      Public Sub New(ByVal msg As String)
        MyBase.New(msg)
      End Sub
    End Class

    Public Class RegistrationSiteNameChangedAtClientException
      Inherits RegistrationException
      Public Sub New(ByVal msg As String)
        MyBase.New(msg)
      End Sub
    End Class

    Public Class RegistrationNoFirstSiteNameUploadedException
      Inherits RegistrationException
      Public Sub New(ByVal msg As String)
        MyBase.New(msg)
      End Sub
    End Class

  End Class


End Class
