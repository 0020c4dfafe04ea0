' Holds the state shared by form builders for record type t: the list source, and a type wrapper
' discovered once in the constructor. It builds display lists for entity types and picks the
' parent-aware fetch when the type supports it. Subclasses supply per-field lists by overriding
' GetListData.
Imports SQLLib.Common
Imports GPI
Imports CR
Imports CR.Serv
Imports CodeEx
Namespace Redesign
Public Class FormBuilderBase(Of t As {New, IDbCloneable, GPI.IIsValid, GPI.IPK})
    Protected _tw As STypes.TDWrapper
    Protected listbuider As IGetAllerbyNamewithParent

    Sub New(ByVal listbuider As IGetAllerbyNamewithParent)
        Me.listbuider = listbuider

        _tw = STypes.Discover.GetWrapper(Of t)()

    End Sub
    ''' <summary>
    ''' Subclasses override this to supply a list for a named field. Returning Nothing here lets
    ''' BuildLookups fall back to its automatic sources.
    ''' </summary>
    Public Overridable Function GetListData(ByVal fieldName As String) As ListData
        Return Nothing
    End Function

    Public Shared Function GetListDataForSqlobjCol(ByVal stype As Type, ByVal listbuider As IGetAllerbyNamewithParent) As Object

        Dim ld As ListData = Nothing
        If GetType(IDisplayFieldObject).IsAssignableFrom(stype) Then
            ld = New ListData
            Dim odf As IDisplayFieldObject = CType(Activator.CreateInstance(stype), IDisplayFieldObject)
            Dim pwp As IDisplayFieldObjwithParent = TryCast(odf, IDisplayFieldObjwithParent)

            ' Types implementing IDisplayFieldObjwithParent are fetched together with their
            ' parents. When listbuider is Nothing, Lst is left unassigned while DisplayMember is
            ' still set.
            If Not pwp Is Nothing Then
                Dim bloder = TryCast(listbuider, IGetAllerbyNamewithParent)
                If Not bloder Is Nothing Then
                    ld.Lst = bloder.GetAllandParentOrderFromObj(CType(odf, IDisplayFieldObjwithParent))
                End If
            Else
                ld.Lst = listbuider.GetAllByOrderFromObj(odf)
            End If
            ld.DisplayMember = odf.DisplayField
            ld.ValueMember = ""


        End If
        Return ld

    End Function
    Protected Function GetNewDisplayobject() As IDisplayFieldObject
        Dim tobj As t = Activator.CreateInstance(Of t)()
        Return TryCast(tobj, IDisplayFieldObject)
    End Function


    ''' <summary>
    ''' Returns Nothing when the list source does not implement IService(Of t).
    ''' </summary>
    Public ReadOnly Property IServ As IService(Of t)
        Get
            Return TryCast(listbuider, IService(Of t))

        End Get
    End Property

End Class
End Namespace
