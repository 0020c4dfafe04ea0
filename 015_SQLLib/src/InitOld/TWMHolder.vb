' Keeps one process-wide cache that maps SqlObject types to their TypewithMembers wrappers,
' created lazily on the first use of Inst. InitAssemblyClasses fills the cache by scanning loaded
' assemblies whose full name starts with a prefix and registering every type that IsDbClass
' accepts. The other lookups only read the cache, so a type must be registered there or through
' SetTypeWrapper before compare, copy or clone can find it. The compare and copy calls key the
' cache by GetTypeLookup and hand the work to the wrapper.
Imports DBObjects.ObjData
Imports System.Reflection

Namespace InitOld
Public Class TWMHolder
    Private Shared _inst As TWMHolder

    Private _dict As Dictionary(Of Type, TypewithMembers) = New Dictionary(Of Type, TypewithMembers)
    Private lstInit As List(Of String) = New List(Of String)

    Const XPROP As String = "XProp"
    Const LPROP As String = "lProp"

    ''' <summary>
    ''' Property Inst (     ) As TWMHolder
    ''' </summary>
    Public Shared ReadOnly Property Inst() As TWMHolder
        Get
            If _inst Is Nothing Then
                _inst = New TWMHolder()
            End If
            Return _inst
        End Get
    End Property

    Public Sub InitAssemblyClasses(name As String)
        ' A prefix is recorded only after its scan finishes, so a later call with the same prefix
        ' returns here, while a scan that throws is repeated next time.
        If lstInit.Contains(name) Then
            Return
        End If
        Dim asres() As Assembly = AppDomain.CurrentDomain.GetAssemblies()
        For Each assembly As Assembly In asres
            ' This is a plain prefix match on the full name: "Shop" matches "Shop, Version=..."
            ' and also "ShopData, Version=...".
            If assembly.FullName.StartsWith(name) = False Then
                Continue For
            End If
            For Each stype As Type In assembly.GetTypes

                If IsDbClass(assembly, stype) Then
                    SetTypeWrapper(stype)
                End If
            Next
        Next
        lstInit.Add(name)
    End Sub

    Private Shared Function getSubType(assembly As Assembly, stype As Type, membertypeName As String) As Type
        ' Nested types are looked up as Outer+Inner, e.g. "NS.Order+XProp".
        Dim sbtype = assembly?.GetType(stype.FullName & "+" & membertypeName)
        If sbtype Is Nothing Then
            ' The fallback ignores membertypeName and returns the first subclass in the assembly
            ' whose immediate base type is named PropListBase.
            For Each styp In assembly.GetTypes
                If styp.IsSubclassOf(stype) Then
                    If styp.BaseType.Name = "PropListBase" Then
                        Return styp
                    End If
                End If
            Next

        End If


        Return sbtype
    End Function

    ''' <summary>
    ''' A type counts as a database class when it is a SqlObject and its assembly yields a nested type
    ''' named XProp or lProp.
    ''' </summary>
    Public Shared Function IsDbClass(assembly As Assembly, stype As Type) As Boolean
        ' Only SqlObject classes: the Bpobject classes keep their columns in their own BPHolder.
        If Not GetType(SqlObject).IsAssignableFrom(stype) Then Return False
        Dim subType As Type = TWMHolder.getSubType(assembly, stype, XPROP)
        ' Classes that describe their columns in a nested lProp are registered too.
        If subType Is Nothing Then subType = TWMHolder.getSubType(assembly, stype, LPROP)

        Return subType IsNot Nothing
    End Function
    Public Sub SetTypeWrapper(stype As Type, Optional buildprop As Boolean = True)
        If _dict.ContainsKey(stype) = False Then
            ' The wrapper gets XProp when getSubType finds anything for that name, including the
            ' PropListBase fallback, and lProp otherwise; an already registered type keeps its
            ' wrapper, and buildprop is then ignored.
            Dim twm As TypewithMembers = New TypewithMembers(stype, If(getSubType(stype.Assembly, stype, XPROP) Is Nothing, LPROP, XPROP), buildprop)

            _dict.Add(stype, twm)
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing for an unregistered type and does not register it.
    ''' </summary>
    Public Function GetTypeWrapper(stype As Type, Optional buildprop As Boolean = True) As TypewithMembers

        Dim twm As TypewithMembers = Nothing
        If (_dict.ContainsKey(stype)) Then
            twm = _dict(stype)

        End If

        Return twm
    End Function

    Public Function GetPDW(stype As Type, prop As String) As PDWrap
        Dim twm As TypewithMembers = GetTypeWrapper(stype, True)
        Return twm.Dict(prop)
    End Function

    Public Function CompareDBPlainProperties(objSource As SqlObject, objtarget As SqlObject, ByRef serror As String) As Boolean
        Dim twm As TypewithMembers = GetTypeWrapper(objSource.GetTypeLookup)
        If twm Is Nothing Then
            serror = "Cannot find Class Info"
            Return False
        End If
        Return twm.CompareDBPlainProperties(objSource, objtarget, serror)
    End Function

    Public Function DBCopyToTarget(objsource As SqlObject, Targetobj As SqlObject) As SqlObject
        Dim twm As TypewithMembers = GetTypeWrapper(objsource.GetTypeLookup)
        If twm IsNot Nothing Then
            Return twm.DBCopyToTarget(objsource, Targetobj)
        End If

        Return Nothing
    End Function
    Public Function DBCloneobject(objsource As SqlObject) As SqlObject
        ' Creates the copy with the lookup type's parameterless constructor, then fills it through
        ' DBCopyToTarget.
        Dim obj As SqlObject = Activator.CreateInstance(objsource.GetTypeLookup)
        Return DBCopyToTarget(objsource, obj)
    End Function
    Public Function CheckProperties(stype As Type) As String
        Dim twm As TypewithMembers = GetTypeWrapper(stype, False)
        Return twm.BuildAllProps(stype, True)
    End Function


End Class
End Namespace
