' Holds one image as a row of the ClientImages table keyed by ClientImage_ID: a numeric type code,
' a name and the raw image bytes. Persistence is reached through the shared DB service, and
' property names through the shared Prop list.
Imports System.ComponentModel.DataAnnotations
Imports SQLLib

Namespace OBJ
Public Class ClientImage
    Inherits SqlObject
    ''' <summary>
    ''' Created on the first read of Prop and shared by all instances.
    ''' </summary>
    Private Shared _Prop As XProp


    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp
            End If
            Return _Prop
        End Get
    End Property

        Public Overrides ReadOnly Property GetTableName() As String
            Get
                Return "ClientImages"
            End Get
        End Property
        Public Overrides ReadOnly Property PrimaryKeyName() As String
            Get
                Return "ClientImage_ID"
            End Get
        End Property

    Protected _ImageType As Short
    Protected _ImageName As String
    Protected _ImageBytes As Byte()


    Public Sub New()
        MyBase.New()
    End Sub


    Public Overridable Property ImageType() As Short
        Get
            Return _ImageType

        End Get
        Set(ByVal Value As Short)
            _ImageType = Value
        End Set
    End Property

    Public Overridable Property ImageName() As String
        Get
            Return _ImageName

        End Get
        Set(ByVal Value As String)
            _ImageName = Value
        End Set
    End Property


    Public Overridable Property ImageBytes() As Byte()
        Get
            ' The getter hands back the stored array itself, so changes made to it alter this
            ' object's data.
            Return _ImageBytes
        End Get
        Set(ByVal Value As Byte())
            _ImageBytes = Value
        End Set
    End Property

    Public Shared ReadOnly Property DB As DAL.Serv.ClientImageSv
        Get
            Return Serv.ClientImageSv.Inst
        End Get
    End Property

    ''' <summary>
    ''' Property-name strings reached through Prop; each value matches its field name.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase


        Public ImageType As String = "ImageType"
        Public ImageName As String = "ImageName"
        Public ImageBytes As String = "ImageBytes"
    End Class


End Class
End Namespace
