' Models a notification group row of the NotifyGroups table: a name, a colour, an icon name and
' image bytes, plus an in-memory list of its NotifyEvent members. AddNotifyEvent and RemoveNE
' change that list; the list is created on the first add and never holds the same event twice.
' Image bytes are turned into bitmaps on request. DisplaySelected pushes a selection change down
' to the members unless Afterclick marks the change as coming from a member, which is how
' NotifyEvent.UpdateParentonselectionChange avoids a cascade back down.
Imports System.IO
Imports GPI
Imports NMApp
Imports System.Drawing
Imports NMApp.Reports

Namespace OBJ
Public Class NotifyGroup
   Inherits SQLLib.SqlObject
   Implements IDisplayFieldObject
   Implements IImagObject
   Implements IDisplaySelected
    Public Shared ReadOnly Property Prop() As XProp
        Get
            If _Prop Is Nothing Then
                _Prop = New XProp()
            End If
            Return _Prop
        End Get
    End Property
 Public Overrides ReadOnly Property GetTableName() As String
    Get
        Return "NotifyGroups"
    End Get
 End Property
 Public Overrides ReadOnly Property PrimaryKeyName() As String
    Get
        Return "NotifyGroup_ID"
    End Get
 End Property
 ''' <summary>
 ''' Each field holds the matching property name as text, and DisplayField returns GroupName from
 ''' it.
 ''' </summary>
 Public Class XProp
     Inherits SQLLib.PropListBase
     Public GroupName As String = "GroupName"
     Public ColourValue As String = "ColourValue"
     Public IconName As String = "IconName"
     Public ImageBytes As String = "ImageBytes"
     Public NotifyEvent_List As String = "NotifyEvent_List"
 End Class
   Private Shared _Prop As XProp
   Protected _ImageBytes() As Byte
   Public Property ImageBytes() As Byte() Implements IImagObject.ImageBytes
      Set(value As Byte())
         _ImageBytes = value
      End Set
      Get
         Return _ImageBytes
      End Get
   End Property

   Protected _GroupName As String
   Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
      Get
         Return _GroupName
      End Get
      Set(ByVal value As String)
         _GroupName = value
      End Set
   End Property
   ''' <summary>Column GroupName of the table; the same value as DisplayName.</summary>
   Public Property GroupName As String
      Get
         Return _GroupName
      End Get
      Set(value As String)
         ' Writing through DisplayName keeps both names on one field, and lets an override of
         ' DisplayName apply to GroupName writes as well.
         DisplayName = value
      End Set
   End Property
   Protected _ColourValue As Integer
   Public Overridable Property ColourValue() As Integer
      Get
         Return _ColourValue
      End Get
      Set(ByVal value As Integer)
         _ColourValue = value
      End Set
   End Property
   Protected _IconName As String
   Public Overridable Property ImageName() As String Implements IImagObject.ImageName

      Get
         Return _IconName
      End Get
      Set(ByVal value As String)
         _IconName = value
      End Set
   End Property
   ''' <summary>Column IconName of the table; the same value as ImageName.</summary>
   Public Property IconName As String
      Get
         Return _IconName
      End Get
      Set(value As String)
         ' Writing through ImageName lets an override of it apply to IconName writes as well.
         ImageName = value
      End Set
   End Property
   ''' <summary>
   ''' Nothing until the first AddNotifyEvent or an assignment. RemoveNE, ContainsNE and
   ''' AreanyChildrenChosen treat Nothing as an empty list.
   ''' </summary>
   Private _NotifyEvent_List As List(Of NotifyEvent)
   Public Property NotifyEvent_List() As List(Of NotifyEvent)
      Get
         Return _NotifyEvent_List
      End Get
      Set(ByVal value As List(Of NotifyEvent))
         _NotifyEvent_List = value
      End Set
   End Property


   Public Shared ReadOnly Property DB() As DAL.Serv.NotifyGroupSv
      Get
         Return DAL.Serv.NotifyGroupSv.Inst

      End Get
   End Property
   Public Property Image() As Image
      Get
         ' A Bitmap keeps reading from its stream, so the stream is not disposed here. With no
         ' bytes, the getter returns Nothing.
         Dim mstream As New MemoryStream()

         If ImageBytes IsNot Nothing Then
            mstream = New MemoryStream(Me.ImageBytes)

            Dim ImageFromDB As Bitmap = New Bitmap(DirectCast(mstream, Stream))


            Return ImageFromDB
         End If
         Return Nothing
      End Get
      Set

      End Set
   End Property
   Private _ImageDescription As String
   Public Property ImageDescription As String
      Get
         Return _ImageDescription
      End Get
      Set(value As String)
         _ImageDescription = value
      End Set
   End Property
   Public ReadOnly Property Description() As String Implements IDisplayFieldObject.Description
      Get

      End Get
   End Property
   Public ReadOnly Property DisplayField() As String Implements IDisplayFieldObject.DisplayField
      Get
         Return Prop.GroupName
      End Get
   End Property
   Public Sub SetParent(ByVal obj As IPK) Implements IDisplayFieldObject.SetParent

   End Sub
   ''' <summary>
   ''' Adds an event only once. Adding an event already in the list, by List.Contains equality, does
   ''' nothing.
   ''' </summary>
   Public Sub AddNotifyEvent(ne As NotifyEvent)
      If _NotifyEvent_List Is Nothing Then
         _NotifyEvent_List = New List(Of NotifyEvent)

      End If
      If Not _NotifyEvent_List.Contains(ne) Then
         _NotifyEvent_List.Add(ne)
      End If

   End Sub
   Public Sub RemoveNE(ne As NotifyEvent)
      If _NotifyEvent_List IsNot Nothing Then
         If _NotifyEvent_List.Contains(ne) Then
            _NotifyEvent_List.Remove(ne)
         End If
      End If
   End Sub
   ''' <summary>
   ''' Returns False when the list has never been created.
   ''' </summary>
   Public Function ContainsNE(ne As NotifyEvent)
      If _NotifyEvent_List IsNot Nothing Then
         Return (_NotifyEvent_List.Contains(ne))
      End If

      Return False
   End Function
   ''' <summary>
   ''' Returns the group name followed by " Events" when this group has as many events as
   ''' ngAllevents. Otherwise it returns the member names joined by commas. Example: a group of 2
   ''' events checked against an all-events group of 5 gives "first,second". Both lists must exist,
   ''' and the test compares counts, not contents.
   ''' </summary>
   Public Function GetNameofEvents(ngAllevents As NotifyGroup) As String
      If ngAllevents._NotifyEvent_List.Count = _NotifyEvent_List.Count Then
         Return DisplayName & " Events"
      End If
      Dim s As String = ""
      For Each ne As NotifyEvent In _NotifyEvent_List
         If s = "" Then
            s = ne.DisplayName
         Else
            s &= "," & ne.DisplayName
         End If
      Next

      Return s
   End Function
   Private _EmptyImgagestring As String
   Public ReadOnly Property EmptyImgagestring As String
      Get
         Return _EmptyImgagestring

      End Get
   End Property
   ''' <summary>
   ''' Scales the stored image to width by height. The new Bitmap copies the pixels, so the source
   ''' bitmap and stream can be disposed when the Using blocks end after the return.
   ''' </summary>
   Public Function GetImageFromBounds(width As Integer, height As Integer) As Image

      If ImageBytes IsNot Nothing Then
         Using mstream As MemoryStream = New MemoryStream(Me.ImageBytes)
         Using ImageFromDB As Bitmap = New Bitmap(DirectCast(mstream, Stream))
         Dim newimage As New Bitmap(ImageFromDB, width, height)


         Return newimage
         End Using
         End Using
      End If
      Return Nothing
   End Function
   Private _DisplaySelected As Boolean
   Public Property DisplaySelected As Boolean Implements IDisplaySelected.DisplaySelected

      Set(ByVal value As Boolean)
         ' Only a real change does anything. When Afterclick is False, the value is pushed to each
         ' member whose selection differs, calling ActionBeforeNE first. When Afterclick is True,
         ' the change came from a member, so the flag is reset and the members are left alone.
         If value <> _DisplaySelected Then
            If Not Afterclick Then

               If NotifyEvent_List IsNot Nothing Then
                  For Each child As NotifyEvent In NotifyEvent_List
                     If child.DisplaySelected <> value Then
                        ActionBeforeNE?.Invoke(child)
                        child.DisplaySelected = value
                     End If

                  Next
               End If
            Else
               Afterclick = False
            End If

            ' Stored only after the members are updated, so during the push-down this group still
            ' reports its old selection.
            _DisplaySelected = value
            Me.OnValueChanged("DisplaySelected")
         End If

      End Set
      Get
         Return _DisplaySelected

      End Get
   End Property
   ''' <summary>
   ''' True as soon as one member is selected. False when there is no list or no member is selected.
   ''' </summary>
   Public ReadOnly Property AreanyChildrenChosen As Boolean
      Get
         If _NotifyEvent_List Is Nothing Then
            Return False

         End If
         For Each ne As NotifyEvent In _NotifyEvent_List
            If ne.DisplaySelected Then
               Return True

            End If

         Next
         Return False

      End Get
   End Property
   ''' <summary>
   ''' Set True by NotifyEvent.UpdateParentonselectionChange just before it changes DisplaySelected.
   ''' The next real change in that setter uses it and resets it.
   ''' </summary>
   Public Afterclick As Boolean
   ''' <summary>
   ''' Called with each member just before the group changes that member's selection. It may be
   ''' Nothing.
   ''' </summary>
   Public ActionBeforeNE As Action(Of NotifyEvent)
End Class
End Namespace
