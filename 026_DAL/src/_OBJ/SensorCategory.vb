' Maps a sensor category row from SensorCategorys that belongs to one ZoneSequence and carries a
' re-alarm delay. It shows itself through DisplayName, and both DisplayName and CategoryName share
' one backing field. CompareTo orders categories by that name.
Imports System.ComponentModel.DataAnnotations
Imports NMApp

Namespace OBJ
Public Class SensorCategory
    Inherits SQLLib.SqlObject
    Implements GPI.IDisplayFieldObject
    Implements IComparable


    Private Shared _Prop As XProp
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then _Prop = New XProp
            Return _Prop
        End Get
    End Property


    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "SensorCategorys"
        End Get
    End Property


    Public Overrides ReadOnly Property PrimaryKeyName() As String
        Get
            Return "SensorCategory_ID"
        End Get
    End Property


    ''' <summary>
    ''' Defaults to 60 minutes for new categories.
    ''' </summary>
    Protected _ReAlarmOnAckMinutes As Integer = 60
    Public Property ReAlarmOnAckMinutes() As Integer
        Get
            Return _ReAlarmOnAckMinutes
        End Get
        Set(ByVal value As Integer)
            _ReAlarmOnAckMinutes = value
        End Set
    End Property

    Protected _ZoneSequence_Parent As OBJ.ZoneSequence
    ''' <summary>
    ''' The ZoneSequence is required, so validation fails while it is Nothing.
    ''' </summary>
    <Required(ErrorMessage:="Please choose a sensor area")> _
    Public Property ZoneSequence_Parent() As OBJ.ZoneSequence
        Get
            Return _ZoneSequence_Parent
        End Get
        Set(ByVal value As OBJ.ZoneSequence)
            _ZoneSequence_Parent = value
        End Set
    End Property


    Protected _CategoryName As String
    Public Overridable Property DisplayName As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _CategoryName
        End Get
        Set(ByVal value As String)
            _CategoryName = value
        End Set
    End Property
    ''' <summary>Column CategoryName of the table; the same value as DisplayName.</summary>
    Public Property CategoryName As String
        Get
            Return _CategoryName
        End Get
        Set(value As String)
            ' Goes through DisplayName so that an override of it also sees changes made through
            ' CategoryName.
            DisplayName = value
        End Set
    End Property
    ReadOnly Property DisplayField() As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            ' Returns the column name "CategoryName" from XProp, not the name's value.
            Return Prop.CategoryName
        End Get
    End Property


    ReadOnly Property Description() As String Implements GPI.IDisplayFieldObject.Description
        Get
            Return "Category"
        End Get

    End Property
    ''' <summary>
    ''' Does nothing, so a parent passed here is not kept.
    ''' </summary>
    Public Sub SetParent(ByVal obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent
    End Sub

    ''' <summary>
    ''' Returns 1 when the other name sorts after this one, so a sort using this order puts names in
    ''' descending order. A null or non-category argument also returns 1.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim Other As SensorCategory = TryCast(obj, SensorCategory)
        If Other Is Nothing Then Return 1
        If Other.DisplayName = DisplayName Then Return 0
        If Other.DisplayName > DisplayName Then Return 1
        Return -1

    End Function

    Public Shared ReadOnly Property DB() As DAL.Serv.SensorCategorySv
        Get
            Return DAL.Serv.SensorCategorySv.Inst
        End Get
    End Property

    Public Class XProp
        Inherits SQLLib.PropListBase

        Public CategoryName As String = "CategoryName"
        Public ZoneSequence_Parent As String = "ZoneSequence_Parent"
        Public ReAlarmOnAckMinutes As String = "ReAlarmOnAckMinutes"

    End Class

End Class
End Namespace
