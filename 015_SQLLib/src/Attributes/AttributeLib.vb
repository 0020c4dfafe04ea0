' Declares two attributes: CheckComboProperty carries a Type and reports the constant CCTypeId as
' its TypeId, so all its instances share one identity, while JoinColumn carries a source and
' target column name pair.
Imports System
Namespace Attributes
Public Class CheckComboProperty
    Inherits Attribute

    Public Const CCTypeId = "CheckComboProperty"

    ReadOnly Property sType As Type
        Get
            Return _sType
        End Get
    End Property
    Private _sType As Type
    Public Overrides ReadOnly Property TypeId As Object
        Get
            Return CCTypeId
        End Get
    End Property
    Public Sub New(stype As Type)
        _sType = stype
    End Sub

End Class
End Namespace

Public Class JoinColumn
    Inherits Attribute

    Public SourceCol As String
    Public TargetCol As String

    Public Sub New(SourceCol As String, TargetCol As String)
        Me.SourceCol = SourceCol
        Me.TargetCol = TargetCol
    End Sub

End Class
