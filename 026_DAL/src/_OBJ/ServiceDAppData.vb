' Maps one row of the ServiceDAppDatas table to a sound file name and the ServiceDevice it belongs
' to. DB and Srv return the same ServiceDAppDatasSv instance. SaveMe writes the whole object
' through it, while SaveOneProperty writes a single column named by the caller.
Imports DAL.Serv
Imports SQLLib

Namespace OBJ
Public Class ServiceDAppData
    Inherits SqlObject

#Region "Implementation of SQLObject"
    Public Overrides ReadOnly Property GetTableName As String
        Get
            Return "ServiceDAppDatas"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "ServiceDAppData_ID"
        End Get
    End Property

    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Class XProp : Inherits PropListBase
        Public SoundFileName As String = "SoundFileName"
        Public ServiceDevice_Parent As String = "ServiceDevice_Parent"

    End Class
#End Region

#Region "Properties"
    Protected _SoundFileName As String
    Public Overridable Property SoundFileName() As String
        Get
            Return _SoundFileName
        End Get
        Set(value As String)
            _SoundFileName = value
        End Set
    End Property

    Protected _ServiceDevice_Parent As ServiceDevice
#Disable Warning
    Public Overridable Property ServiceDevice_Parent() As ServiceDevice
#Enable Warning
        Get
            Return _ServiceDevice_Parent
        End Get
        Set(value As ServiceDevice)
            _ServiceDevice_Parent = value
        End Set
    End Property
#End Region

#Region "Shared Properties"
    Shared ReadOnly Property DB As ServiceDAppDatasSv
        Get
            Return ServiceDAppDatasSv.Inst
        End Get

    End Property
#End Region

    ''' <summary>
    ''' Same instance as DB; SaveMe and SaveOneProperty go through this one.
    ''' </summary>
    Public Shared ReadOnly Property Srv As ServiceDAppDatasSv
        Get
            Return ServiceDAppDatasSv.Inst
        End Get
    End Property

    Public Sub SaveMe()
        Srv.SaveObject(Me)
    End Sub
    ''' <summary>
    ''' Saves only the column named by sprop, normally a string from Prop such as
    ''' Prop.SoundFileName.
    ''' </summary>
    Public Sub SaveOneProperty(sprop As String)
        Srv.SaveObjectOneProperty(Me, sprop)
    End Sub

End Class
End Namespace
