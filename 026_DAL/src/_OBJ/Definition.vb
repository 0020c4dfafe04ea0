' Maps a row of the Definitions table and fulfils GPI's display-field contract, so generic display
' code can show a definition by its DefName through DisplayName, DisplayField and Description.
' IsBlank suppresses the name in DisplayName, while DefName returns the stored text regardless.
' Data annotations on CMCancel_Parent and DisplayName supply validation messages. Saving goes
' through the DefinitionSv singleton.
Imports System.ComponentModel.DataAnnotations
Imports SQLLib

Namespace OBJ
Public Class Definition
    Inherits SqlObject
    Implements GPI.IDisplayFieldObject

    Shared _Prop As XProp

    Public Overrides ReadOnly Property GetTableName As String

        Get
            Return "Definitions"
        End Get
    End Property
    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "Definition_ID"
        End Get
    End Property
    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent

    End Sub

    ''' <summary>
    ''' The single storage for the name behind both DisplayName and DefName.
    ''' </summary>
    Protected _DefName As String

    Public Sub New()


    End Sub

    Public Shared Shadows ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property

    ''' <summary>
    ''' When True, DisplayName returns an empty string even if a name is stored; DefName is
    ''' unaffected.
    ''' </summary>
    Public Property IsBlank As Boolean
    ''' <summary>
    ''' Validation reports "Please choose a Cancellation" when CMCancel_Parent has not been set.
    ''' </summary>
    <Required(ErrorMessage:="Please choose a Cancellation")>
    Public Property CMCancel_Parent As CMCancel
    Public Property SavetoMember As Boolean
    ''' <summary>
    ''' A name longer than 100 characters fails validation with the message given.
    ''' </summary>
    <MaxLength(100, ErrorMessage:="The length of the name is beyond the maximum of 100")>
    Public Overridable Overloads Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            If IsBlank Then
                Return ""
            End If
            Return _DefName
        End Get
        Set(value As String)
            _DefName = value
        End Set
    End Property
    ''' <summary>Column DefName of the table; the same value as DisplayName.</summary>
    Public Property DefName As String
        Get
            Return _DefName
        End Get
        Set(value As String)
            ' Setting goes through DisplayName, which writes the same field. Any subclass override
            ' of DisplayName's setter therefore also applies when DefName is set.
            DisplayName = value
        End Set
    End Property
    Public ReadOnly Property Description As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return "Definition"
        End Get

    End Property
    ''' <summary>
    ''' Returns the column name "DefName" from Prop, which display code uses to know which field to
    ''' read, not the name value itself.
    ''' </summary>
    Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            Return Prop.DefName
        End Get
    End Property
    Public Class XProp
        Inherits PropListBase
        Public DefName As String = "DefName"
        Public SavetoMember As String = "SavetoMember"
        Public CMCancel_Parent As String = "CMCancel_Parent"
        Public IsBlank As String = "IsBlank"


    End Class

    Public Shared ReadOnly Property DB As Serv.DefinitionSv
        Get
            Return Serv.DefinitionSv.Inst
        End Get
    End Property

    Shared ReadOnly Property Srv As Serv.DefinitionSv
        Get
            Return Serv.DefinitionSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' Uses DB, which returns the same DefinitionSv.Inst object as Srv.
    ''' </summary>
    Sub SaveMe()
        DB.SaveObject(Me)
    End Sub

    Overloads Sub SaveOneProperty(sprop As String)
        DB.SaveObjectOneProperty(Me, sprop)
    End Sub

End Class
End Namespace
