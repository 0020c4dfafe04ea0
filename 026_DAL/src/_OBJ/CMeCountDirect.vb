' Wraps one CMeCounts row as a read-only entry and exit count for a flow area, reading stored
' columns through GetPropertyValue with the column names held in the shared XProp list. Counts
' from other rows can be folded in with IncVals, so Entries and Exits return the row's own values
' plus what was accumulated. The parent flow area, assigned from outside, supplies the zone and
' device names. CSVColumns and CSVString together turn the object into one CSV header and line.
Imports SQLLib
Imports GPI.Dates.Standard


Namespace OBJ

Public Class CmeCountDirect
    Inherits SQlDirectObject

#Region "new DB stuff"

    Private Shared _Prop As XProp
    ''' <summary>
    ''' Holds each column name as a string field whose value equals the field's own name, so callers
    ''' refer to columns through Prop instead of literal strings.
    ''' </summary>
    Public Class XProp
        Inherits PropListBase
        Public CMeFlowArea_ID, innum, outnum, curtime As String
        Public Sub New()
            MyBase.New()
            CMeFlowArea_ID = "CMeFlowArea_ID"
            innum = "innum"
            outnum = "outnum"
            curtime = "curtime"
        End Sub
    End Class
    Public Shared ReadOnly Property Prop() As XProp
        Get
            ' Built on first use, then shared by every instance and caller.
            If _Prop Is Nothing Then _Prop = New XProp()
            Return _Prop
        End Get
    End Property
    Public Overrides ReadOnly Property GetTableName() As String
        Get
            Return "CMeCounts"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryKeyName As String
        Get
            Return "CMeCount_ID"
        End Get
    End Property

    Public ReadOnly Property CMeFlowArea_ID() As Integer
        Get
            ' The stored value is converted to Integer; innum and outnum below read their columns
            ' the same way.
            Return CType(GetPropertyValue(0, Prop.CMeFlowArea_ID), Integer)
        End Get
    End Property

    Public ReadOnly Property innum() As Integer
        Get
            Return CType(GetPropertyValue(0, Prop.innum), Integer)
        End Get
    End Property

    Public ReadOnly Property outnum() As Integer
        Get
            Return CType(GetPropertyValue(0, Prop.outnum), Integer)
        End Get
    End Property

    Public Overridable ReadOnly Property curtime() As DateTime
        Get
            Dim retval As DateTime = CType(GetPropertyValue(EMPTYDATE, Prop.curtime), DateTime)
            Return retval
        End Get
    End Property

#End Region

#Region "methods"
    Public Shared ReadOnly Property DB() As DAL.Serv.CMeCountDirectSv
        Get
            Return DAL.Serv.CMeCountDirectSv.Inst
        End Get
    End Property

    Public Property CMeFlowarea_Parent As CMeFlowArea

    ''' <summary>
    ''' Header names in the same order as the fields CSVString writes, so the two must be changed
    ''' together.
    ''' </summary>
    Public Shared ReadOnly Property CSVColumns() As String
        Get
            Dim st = "Zone"
            st += ",DeviceName"
            st += ",Date Time"
            st += ",Entries"
            st += ",Exits"
            Return st
        End Get
    End Property

    ''' <summary>
    ''' ZoneName and DeviceName both come from the device above the parent flow area and fall back
    ''' to an empty string when either link is unset.
    ''' </summary>
    Public ReadOnly Property ZoneName As String
        Get
            If CMeFlowarea_Parent IsNot Nothing Then
                If CMeFlowarea_Parent.CMeDevice_Parent IsNot Nothing Then
                    Return CMeFlowarea_Parent.CMeDevice_Parent.ZoneName
                End If

            End If
            Return ""
        End Get
    End Property

    Public ReadOnly Property DeviceName As String
        Get
            If CMeFlowarea_Parent IsNot Nothing Then
                If CMeFlowarea_Parent.CMeDevice_Parent IsNot Nothing Then
                    Return CMeFlowarea_Parent.CMeDevice_Parent.DeviceName
                End If

            End If
            Return ""
        End Get
    End Property

    
    Public ReadOnly Property CSVString As String
        Get
            Dim st = ZoneName
            st += "," & DeviceName
            st += "," & Format(curtime, GPI.Dates.Standard.AusLongDate)
            st += "," & Entries
            st += "," & Exits
            Return st
        End Get
    End Property

    Public ReadOnly Property Entries As Integer
        Get
            Return _ExtraEntries + innum
        End Get
    End Property

    ''' <summary>
    ''' Adds the other row's stored innum and outnum, not its Entries and Exits, so extras already
    ''' folded into that row are not carried over. Example: stored innum 5, then IncVals with rows
    ''' holding innum 3 and 4 gives _ExtraEntries 7 and Entries 12.
    ''' </summary>
    Public Sub IncVals(cmez As CmeCountDirect)
        _ExtraEntries += cmez.innum
        _ExtraExits += cmez.outnum
    End Sub


    Public ReadOnly Property Exits As Integer
        Get
            Return _ExtraExits + outnum
        End Get
    End Property

    Private _ExtraEntries As Integer
    Private _ExtraExits As Integer

    ''' <summary>
    ''' used in cformbuilder when adding in counts to the zerozone data, so they dont 
    ''' inc on the zero zone during refresh
    ''' </summary>
    Public ShouldAdd As Boolean

#End Region

End Class
End Namespace
