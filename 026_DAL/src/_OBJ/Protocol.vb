' Maps a row of the Protocols table that describes a message format: a name, a delimiter type, a
' start and an end character, and a connection target. The start and end characters are stored as
' strings of control characters, and StartChar and EndChar present them as Characters enum values,
' converting through GetChar on write and GetNmapapchar on read. DisplayName and ProtocolName
' share one field, which lets a protocol serve as an IDisplayFieldObject whose display column is
' ProtocolName.
Imports SQLLib
Imports System.ComponentModel.DataAnnotations
Imports NMApp
Namespace OBJ
Public Class Protocol
  Inherits SqlObject
  Implements GPI.IDisplayFieldObject

#Region "Class Defs"
  Public Shared ReadOnly Property Prop() As XProp
    Get
      If _Prop Is Nothing Then _Prop = New XProp
      Return _Prop
    End Get
  End Property
  Private Shared _Prop As XProp
  Public Class XProp
    Inherits PropListBase
    Public ProtocolName, Delimiter, StartCharacter, EndCharacter As String
    Sub New()
      ProtocolName = "ProtocolName"
      Delimiter = "Delimiter"
      StartCharacter = "StartCharacter"
      EndCharacter = "EndCharacter"
    End Sub
  End Class
#End Region

#Region "Properties"
  Public Sub New()
    MyBase.New()
  End Sub
  Public Overrides ReadOnly Property GetTableName() As String
    Get
      Return "Protocols"
    End Get
  End Property
  Public Overrides ReadOnly Property PrimaryKeyName() As String
    Get
      Return "Protocol_ID"
    End Get
  End Property
  Protected _ProtocolName As String
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _ProtocolName
        End Get
        Set(ByVal value As String)
            _ProtocolName = value
        End Set
    End Property
    ''' <summary>Column ProtocolName of the table; the same value as DisplayName.</summary>
    Public Property ProtocolName As String
        Get
            Return _ProtocolName
        End Get
        Set(value As String)
            ' Goes through DisplayName, so both names always read the same field.
            DisplayName = value
        End Set
    End Property
    Protected _Delimiter As DelimiterType
    Public Overridable Property Delimiter() As NMApp.DelimiterType
        Get
            Return _Delimiter
        End Get
        Set(ByVal value As NMApp.DelimiterType)
            _Delimiter = value
        End Set
    End Property
    ''' <summary>
    ''' An empty string here reads back through StartChar as Characters.NA.
    ''' </summary>
    Protected _StartChracter As String = String.Empty
    Public Overridable Property StartCharacter() As String
        Get
            Return _StartChracter
        End Get
        Set(ByVal value As String)
            _StartChracter = value
        End Set
    End Property
    ''' <summary>
    ''' Starts empty for the same reason as the start character, so EndChar reads NA until it is
    ''' set.
    ''' </summary>
    Protected _EndCharacter As String = String.Empty
    Public Overridable Property EndCharacter() As String
        Get
            Return _EndCharacter
        End Get
        Set(ByVal value As String)
            _EndCharacter = value
        End Set
    End Property
    Protected _Target As ConnectionTargets
    Public Overridable Property Target() As ConnectionTargets
        Get
            Return _Target
        End Get
        Set(ByVal Value As ConnectionTargets)
            _Target = Value
        End Set
  End Property

  Public Shared ReadOnly Property DB() As Serv.ProtocolSv
    Get
      Return Serv.ProtocolSv.Inst
    End Get
    End Property
    ''' <summary>
    ''' The mapped values survive a round trip: setting STX stores Chr(2), and reading Chr(2) back
    ''' gives STX.
    ''' </summary>
    Public Property StartChar As Characters
        Get
            Return GetNmapapchar(_StartChracter)
        End Get
        Set(ByVal value As Characters)
            Me._StartChracter = GetChar(value)
        End Set
    End Property
    ''' <summary>
    ''' Maps CR to vbCr, LF to vbLf, CRLF to vbCrLf, STX to Chr(2) and ETX to Chr(3). Any other
    ''' value returns Nothing, which reads back as NA.
    ''' </summary>
    Private Function GetChar(value As Characters) As String
        Select Case value
            Case Characters.CR
                Return vbCr
            Case Characters.LF
                Return vbLf
            Case Characters.CRLF
                Return vbCrLf
            Case Characters.STX
                Return Chr(2)
            Case Characters.ETX
                Return Chr(3)
            Case Else

        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Matches vbCrLf as a whole two-character string, and because Select Case compares by
    ''' equality, the order of the Case lines does not matter. Any other single character is then
    ''' matched by its code, 2 for STX and 3 for ETX.
    ''' </summary>
    Private Function GetNmapapchar(str As String) As Characters
        ' In Visual Basic string comparison Nothing equals String.Empty, so a value of Nothing
        ' also lands in the NA branch.
        If str <> String.Empty Then
            Select Case str
                Case vbCrLf
                    Return Characters.CRLF
                Case vbCr
                    Return Characters.CR
                Case vbLf
                    Return Characters.LF
                Case Else
                    If str.Length = 1 Then
                        If Asc(str) = 3 Then
                            Return Characters.ETX
                        ElseIf Asc(str) = 2 Then
                            Return Characters.STX
                        Else

                        End If
                    End If
            End Select
        Else
            Return Characters.NA
        End If
    End Function
#Region "Do not save"
    ''' <summary>
    ''' Uses the same conversion as StartChar, applied to the end character: CRLF stores the
    ''' two-character vbCrLf, which reads back as CRLF.
    ''' </summary>
    Public Property EndChar As Characters
        Get
            Return GetNmapapchar(_EndCharacter)
        End Get
        Set(ByVal value As Characters)
            Me._EndCharacter = GetChar(value)
        End Set
    End Property

#End Region
  Public ReadOnly Property Description() As String Implements GPI.IDisplayFieldObject.Description
    Get
      ' The same fixed text for every protocol.
      Return "Protocol"
    End Get
  End Property

  Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
    Get
      ' Returns the column name "ProtocolName", not the protocol's name.
      Return Prop.ProtocolName
    End Get
    End Property

    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent

    End Sub

#End Region

End Class
End Namespace
