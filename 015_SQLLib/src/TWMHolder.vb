''' <summary>
'''   This Class will create and hold the type with members class for he given typename 
''' </summary>
''' <remarks></remarks>
Public Class TWMHolder

    ''' <summary>
    ''' Single shared instance, created lazily on first read of Inst, so all callers share one
    ''' cache.
    ''' </summary>
    Private Shared _inst As TWMHolder
    ''' <summary>
    ''' Cache of wrappers keyed by Type; each type's TypewithMembers is built once and reused
    ''' afterwards.
    ''' </summary>
    Private _dict As New Dictionary(Of Type, TypewithMembers)
    ''' <summary>
    ''' Assembly name prefixes already scanned, so InitAssemblyClasses does each prefix only once.
    ''' </summary>
    Private lstInit As New List(Of String)
    Private Const LPROP As String = "lProp"

    Public Shared ReadOnly Property Inst As TWMHolder
        Get
            If _inst Is Nothing Then
                _inst = New TWMHolder
            End If
            Return _inst
        End Get
    End Property

    ''' <summary>
    ''' Scans every loaded assembly whose full name starts with the prefix and registers each type
    ''' that has an lProp member type. The prefix is recorded after the scan, so assemblies loaded
    ''' later under the same prefix are not picked up.
    ''' </summary>
    Public Sub InitAssemblyClasses(name As String)
        If lstInit.Contains(name) = False Then
            For Each z In AppDomain.CurrentDomain.GetAssemblies
                If z.FullName.StartsWith(name) Then
                    For Each tt In z.GetTypes

                        If IsDbClass(z, tt) Then
                            SetTypeWrapper(tt, True)
                        End If

                    Next
                End If
            Next
            lstInit.Add(name)
        End If
    End Sub

    Private Shared Function getSubType(assembly As Reflection.Assembly, stype As Type, membertypeName As String) As Type
        ' Nested types are named with "+", e.g. MyNs.Customer+lProp.
        Dim ltype As Type = assembly?.GetType(stype.FullName + "+" + membertypeName)
        If ltype Is Nothing Then
            ' Fallback: returns the first type that derives from stype and whose direct base type
            ' is named PropListBase.
            For Each tt In assembly.GetTypes
                If tt.IsSubclassOf(stype) AndAlso tt.BaseType.Name = "PropListBase" Then
                    Return tt
                End If
            Next
        End If
        Return ltype
    End Function

    Public Shared Function IsDbClass(assembly As Reflection.Assembly, stype As Type) As Boolean
        Return getSubType(assembly, stype, LPROP) IsNot Nothing
    End Function

    Public Sub SetTypeWrapper(stype As Type, Optional buildprop As Boolean = True)
        ' Only the first registration's buildprop takes effect; later calls with another flag
        ' reuse the cached wrapper.
        If _dict.ContainsKey(stype) = False Then
            Dim lobj As New TypewithMembers(stype, LPROP, buildprop)
            _dict.Add(stype, lobj)
        End If
    End Sub

    Public Function GetTypeWrapper(stype As Type, Optional buildprop As Boolean = True) As TypewithMembers
        Dim res As TypewithMembers = Nothing
        If _dict.ContainsKey(stype) = False Then
            SetTypeWrapper(stype, buildprop)
        End If
        ' Re-checks after SetTypeWrapper instead of assuming the add happened.
        If _dict.ContainsKey(stype) Then
            res = _dict(stype)
        End If
        Return res
    End Function

    Public Function GetPDW(stype As Type, prop As String) As PDWrap
        Return GetTypeWrapper(stype).Dict(prop)
    End Function

    Public Function CompareDBPlainProperties(objSource As SqlObject, objtarget As SqlObject, ByRef serror As String) As Boolean
        ' Wrapper is looked up by GetTypeLookup, not by the object's runtime GetType.
        Dim lwrap = GetTypeWrapper(objSource.GetTypeLookup)
        If lwrap Is Nothing Then
            serror = "Cannot find Class Info"
            Return False
        Else
            Return lwrap.CompareDBPlainProperties(objSource, objtarget, serror)
        End If
    End Function

    Public Function DBCopyToTarget(objsource As SqlObject, Targetobj As SqlObject) As SqlObject
        Dim lwrap = GetTypeWrapper(objsource.GetTypeLookup)
        If lwrap IsNot Nothing Then
            Return lwrap.DBCopyToTarget(objsource, Targetobj)
        End If
        Return Nothing
    End Function

    Public Function DBCloneobject(objsource As SqlObject) As SqlObject
        ' CreateInstance needs a public parameterless constructor; the empty object is then filled
        ' by DBCopyToTarget.
        Dim obj As SqlObject = Activator.CreateInstance(objsource.GetTypeLookup)
        Return DBCopyToTarget(objsource, obj)
    End Function

    Public Function CheckProperties(stype As Type) As String
        ' buildprop False only applies if the type is not cached yet; otherwise the existing
        ' wrapper is used.
        Return GetTypeWrapper(stype, False).BuildAllProps(stype, True)
    End Function

End Class
