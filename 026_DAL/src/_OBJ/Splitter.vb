' Maps one row of the Splitters table to a named pair of start and end delimiters plus a splitter
' type. Each delimiter is either a multi-character string or a single character given by its
' character code, chosen by SingleStartChar or SingleEndChar. The persisted getters hide whichever
' form is inactive, returning "" or 0, while both backing fields keep their values. The
' convenience properties hand back the active delimiter as a string. Prop supplies column names,
' and DB returns the shared SplitterSv service.
Imports SQLLib
Imports DAL.Serv
Imports GPI.Extensions

Namespace OBJ
Public Class Splitter
    Inherits SqlObject
    Implements GPI.IDisplayFieldObject

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Class XProp : Inherits PropListBase

        Public SplitterName As String = "SplitterName"
        Public StartChars As String = "StartChars"
        Public EndChars As String = "EndChars"
        Public SplitterType As String = "SplitterType"
        Public SingleStartChar As String = "SingleStartChar"
        Public StartCharAscValue As String = "StartCharAscValue"
        Public SingleEndChar As String = "SingleEndChar"
        Public EndCharAscValue As String = "EndCharAscValue"
    End Class

#Region "SqlObject Implementation"
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "Splitters"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "Splitter_ID"
        End Get
    End Property
#End Region

#Region "Persistent Members"
    Protected _SplitterName As String
    ''' <summary>
    ''' DisplayName and SplitterName share _SplitterName; SplitterName's setter goes through
    ''' DisplayName, so an override of DisplayName sees every write.
    ''' </summary>
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _SplitterName
        End Get
        Set(ByVal Value As String)
            _SplitterName = Value

        End Set

    End Property
    ''' <summary>Column SplitterName of the table; the same value as DisplayName.</summary>
    Public Property SplitterName As String
        Get
            Return _SplitterName
        End Get
        Set(value As String)
            DisplayName = value
        End Set
    End Property

    ''' <summary>
    ''' Reads as "" while SingleStartChar is on, so the column holds only the active form; the
    ''' setter always stores the value, and it reappears once the flag is cleared.
    ''' </summary>
    Protected _StartChars As String = ""
    Public Overridable Property StartChars() As String
        Get
            If Not _SingleStartChar Then
                Return _StartChars
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            _StartChars = Value

        End Set

    End Property

    ''' <summary>
    ''' Same rule as StartChars, governed by SingleEndChar.
    ''' </summary>
    Protected _EndChars As String = ""
    Public Overridable Property EndChars() As String
        Get
            If Not _SingleEndChar Then
                Return _EndChars
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            _EndChars = Value

        End Set

    End Property

    ''' <summary>
    ''' Defaults to NMApp.Splitters.NMCaretChar until set.
    ''' </summary>
    Protected _SplitterType As NMApp.Splitters = NMApp.Splitters.NMCaretChar
    Public Overridable Property SplitterType() As NMApp.Splitters
        Get
            Return _SplitterType

        End Get
        Set(ByVal Value As NMApp.Splitters)
            _SplitterType = Value

        End Set

    End Property


    Protected _SingleStartChar As Boolean
    Public Overridable Property SingleStartChar() As Boolean
        Get
            Return _SingleStartChar
        End Get
        Set(ByVal Value As Boolean)
            _SingleStartChar = Value

        End Set

    End Property

    ''' <summary>
    ''' Reads as 0 unless SingleStartChar is on; the stored code is kept either way.
    ''' </summary>
    Protected _StartCharAscValue As Int16 = 0
    Public Overridable Property StartCharAscValue() As Int16
        Get
            If _SingleStartChar Then
                Return _StartCharAscValue
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Int16)
            _StartCharAscValue = Value

        End Set

    End Property

    Protected _SingleEndChar As Boolean = False
    Public Overridable Property SingleEndChar() As Boolean
        Get
            Return _SingleEndChar
        End Get
        Set(ByVal Value As Boolean)
            _SingleEndChar = Value

        End Set

    End Property

    ''' <summary>
    ''' Reads as 0 unless SingleEndChar is on; the stored code is kept either way.
    ''' </summary>
    Protected _EndCharAscValue As Int16 = 0
    Public Overridable Property EndCharAscValue() As Int16
        Get
            If _SingleEndChar Then
                Return _EndCharAscValue
            Else
                Return 0
            End If
        End Get
        Set(ByVal Value As Int16)
            _EndCharAscValue = Value

        End Set

    End Property

#End Region

#Region "Shared Properties"
    Shared ReadOnly Property DB As SplitterSv
        Get
            Return SplitterSv.Inst
        End Get

    End Property
#End Region

#Region "Convenience Members"
    ''' <summary>
    ''' Active end delimiter: Chr of the stored code in single mode, so code 44 gives ",", otherwise
    ''' the EndChars backing string regardless of the getter rule above.
    ''' </summary>
    Public ReadOnly Property SplitEndString As String
        Get
            If _SingleEndChar Then
                Return Chr(_EndCharAscValue)
            Else
                Return _EndChars
            End If
        End Get
    End Property

    ''' <summary>
    ''' Active start delimiter, chosen the same way from SingleStartChar.
    ''' </summary>
    Public ReadOnly Property SplitStartString As String
        Get
            If _SingleStartChar Then
                Return Chr(_StartCharAscValue)
            Else
                Return _StartChars
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike SplitEndString, returns Nothing rather than the string form when single mode is off,
    ''' so callers can test which mode is in use.
    ''' </summary>
    Public ReadOnly Property SplitEndChar As String
        Get
            If _SingleEndChar Then
                Return Chr(_EndCharAscValue)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Start counterpart of SplitEndChar: Chr of the stored code in single mode, Nothing otherwise.
    ''' </summary>
    Public ReadOnly Property SplitStartChar As String
        Get
            If _SingleStartChar Then
                Return Chr(_StartCharAscValue)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
        Get
            Dim s As String
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Returns the column name "SplitterName" from Prop, not the splitter's own name.
    ''' </summary>
    ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return Splitter.Prop.SplitterName
        End Get
    End Property

    Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub

#End Region

End Class
End Namespace
