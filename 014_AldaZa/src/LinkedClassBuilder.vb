' Matches link objects T, each of which reaches a source object S through the property named by
' sprop, against a new set of chosen sources. From this it decides which links to keep, create or
' delete. Init indexes the existing links by source key in dictCBO. GetSavesandDeletes marks each
' entry whose source is among the chosen ones, and the entries left unmarked become deletes.
Imports CodeEx
Imports GPI

Public Class LinkedClassBuilder(Of T As {New, IPK}, S As IPK)
    Private lstTarget As List(Of T)
    Private lstSource As List(Of S)
    Dim ph As STypes.TDWrapper = STypes.Discover.GetWrapper(Of T)
    Dim _deleteList As List(Of T)
    Dim sprop As String

    Private dictCBO As New Dictionary(Of Integer, CombinedOBj)

    Public Sub Init(lstT As List(Of T), lstS As List(Of S), sprop As String)
        lstTarget = lstT
        lstSource = lstS
        Me.sprop = sprop
        If lstTarget IsNot Nothing Then

            For Each tgt As T In lstTarget
                Dim sel As S = ph.GetValue(sprop, tgt)
                ' The key is the source's PrimaryKey, so two targets pointing at the same source
                ' make Add throw. If lstTarget is Nothing, the dictionary stays empty and every
                ' chosen source later gets a new T.
                dictCBO.Add(sel.PrimaryKey, New CombinedOBj(sel, tgt))
            Next
        End If
    End Sub

    Public Function GetSourceChosenList() As List(Of S)
        Dim lstChosen As New List(Of S)
        Dim sel As S
        If lstTarget IsNot Nothing Then
            For Each tgt As T In lstTarget
                sel = ph.GetValue(sprop, tgt)
                If lstSource.Contains(sel) Then
                    lstChosen.Add(sel)
                End If
            Next
        End If

        Return lstChosen
    End Function

    ''' <summary>
    ''' Example: links exist for sources 1 and 2, and sources 2 and 3 are checked. The saves hold
    ''' the existing link for 2 and a new T for 3 with sprop and ParentProp set, and the link for 1
    ''' is added to DeletList.
    ''' </summary>
    Public Function GetSavesandDeletes(parent As Object, ParentProp As String, checklist As List(Of S), DeletList As List(Of T)) As List(Of T)
        Dim lstSaves As New List(Of T)
        For Each chosen As S In checklist
            Dim spk As Integer = chosen.PrimaryKey
            Dim objt As T
            If Not dictCBO.ContainsKey(spk) Then
                objt = New T
                ph.SetValue(sprop, objt, chosen)
                ph.SetValue(ParentProp, objt, parent)
            Else
                objt = dictCBO(spk).objt
                dictCBO(spk).bfound = True
            End If
            lstSaves.Add(objt)
        Next
        For Each cbo In dictCBO.Values
            If Not cbo.bfound Then
                DeletList.Add(cbo.objt)
            End If
        Next
        Return lstSaves
    End Function


    Private Class CombinedOBj
        Friend objs As S
        Friend objt As T
        Public bfound As Boolean = False
        Sub New(objs As S, objt As T)
            Me.objs = objs
            Me.objt = objt

        End Sub
    End Class


End Class
