' Holds per-user display customisation (fonts, colours, a height value and integer lists), saves
' it through XML serialisers, and defines copyable data classes for the same kinds of settings.
' CustomInfo keeps fonts and colours as plain numbers and strings in the nested FontInfo and
' ColourWrapper, so they can be written to XML, and turns them back into drawing objects on
' demand. Saving and loading go through a single SerialHolder that caches one serialiser per
' index. serialise always uses index 0, and Deserialise builds a new instance, seeded by an
' optional backward-compatibility hook, when nothing is loaded. CustomData, SharedData and
' JoinedData implement ICustomData copying, and JoinedData delegates to its child objects.
Namespace Client
Public Class CustomInfo
    ''' <summary>
    ''' Several members are aliases: CustUser, SSS and NMadle equal UserViewOnly (1), and Menu_Group
    ''' and GUIBase equal Both (2), so comparing values cannot tell an alias from its target.
    ''' </summary>
    Public Enum CustType
        UserViewOnly = 1
        Both = 2
        CustUser = UserViewOnly
        SSS = UserViewOnly
        NMadle = UserViewOnly
        Menu_Group = Both
        GUIBase = Both
    End Enum

    Public Shared ReadOnly Property MsgLayoutFile As String
        Get
            Return "ClientMsgGridLayout"
        End Get

    End Property

    Public Shared ReadOnly Property UserViewLayoutFile As String
        Get
            Return "Usergridlayout"
        End Get

    End Property
    Public Property Font As New FontInfo

    Public Property UserFont As New FontInfo

    Public Property NEExcludeList As New List(Of Integer)
    Public Property ZoneList As New List(Of Integer)()
    Public Property ViewUsers As Boolean = True


    Public Property UserHeightpercentage As Single = 0.5
    Public Property UserViewColorColumnHeadercolour As New ColourWrapper


    Public Property MesageColumnHeadercolour As New ColourWrapper

    ''' <summary>
    ''' Stays True on an instance built by the Deserialise fallback; serialise sets it to False
    ''' before writing, so any loaded copy reads False.
    ''' </summary>
    Public Property IsNew As Boolean = True

    ''' <summary>
    ''' Joins the user layout name and the extension, giving "Usergridlayout.xml".
    ''' </summary>
    Protected Shared ReadOnly Property UserlayFileName As String
        Get
            Return UserViewLayoutFile & ".xml"
        End Get
    End Property

    ''' <summary>
    ''' Holds a font as name, style, size and unit primitives so it serialises as XML; fstyle and
    ''' gunit hold the integer values of FontStyle and GraphicsUnit.
    ''' </summary>
    Public Class FontInfo
        Public Property FontName As String = "Microsoft Sans Serif"
        Public Property fstyle As Integer = 0
        Public Property fsize As Single = 10.25
        Public Property gunit As Integer = 3

        Public Sub New()

        End Sub

        ''' <summary>
        ''' This constructor and setFont copy the same four fields, so the FontInfo keeps no
        ''' reference to the font and the caller may dispose it afterwards.
        ''' </summary>
        Public Sub New(fnt As Drawing.Font)
            FontName = fnt.Name
            fsize = fnt.Size
            fstyle = fnt.Style
            gunit = fnt.Unit
        End Sub

        Public Sub setFont(fnt As Drawing.Font)
            FontName = fnt.Name
            fsize = fnt.Size
            fstyle = fnt.Style
            gunit = fnt.Unit
        End Sub
        ''' <summary>
        ''' Builds a new Font from the stored fields on every call; the caller owns it and should
        ''' dispose it, as CopyBaseData does with Using.
        ''' </summary>
        Public Function GetFont() As Drawing.Font


            Dim fl As New Drawing.Font(FontName, fsize, fstyle, gunit)
            Return fl

        End Function

        ''' <summary>
        ''' Gives name, style and size text; for example fstyle 1 and fsize 12 give the font name,
        ''' then ",Bold,12 " and the unit name, and combined styles print as a list such as "Bold,
        ''' Italic".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim Style As FontStyle = CType(fstyle, FontStyle)
            Dim unit As GraphicsUnit = CType(gunit, GraphicsUnit)
            Return FontName & "," & Style.ToString & "," & fsize & " " & unit.ToString
        End Function

    End Class

    ''' <summary>
    ''' Stores a colour as one ARGB integer, which serialises simply; an instance made without
    ''' arguments defaults to Tomato.
    ''' </summary>
    Public Class ColourWrapper

        ''' <summary>
        ''' Color.FromArgb packs the four components into one integer and throws ArgumentException
        ''' if any of them lies outside 0–255.
        ''' </summary>
        Public Sub New(a As Integer, r As Integer, g As Integer, b As Integer)
            Dim ic As Drawing.Color = Drawing.Color.FromArgb(a, r, g, b)
            Argb = ic.ToArgb

        End Sub

        Public Sub New()

        End Sub
        Public Sub New(Argb As Integer)

            Me.Argb = Argb
        End Sub

        Public Property Argb As Integer = Drawing.Color.Tomato.ToArgb

        Public Function GetColour() As Color
            Return Drawing.Color.FromArgb(Argb)
        End Function

        Public Sub SetColor(COL As Drawing.Color)
            Argb = COL.ToArgb
        End Sub

        Public Sub setargb(Argb As Integer)
            Me.Argb = Argb
        End Sub

    End Class

    ''' <summary>
    ''' Returns the cached serialiser for the index; index 0 maps to "CustomInfo.xml" and any other
    ''' n to "CustomInfo" plus n plus ".xml", so index 2 gives "CustomInfo2.xml".
    ''' </summary>
    Protected Shared Function Getserialiser(Optional ByVal index As Integer = 0) As CR.Serialisation.XMLSerialise
        Return SerialHolder.Inst.Getserialiser(index)
    End Function

    Public Class XSerialiser
        Inherits CR.Serialisation.XMLSerialise

        Public Sub New(ByVal index As Integer)
            MyBase.New("CustomInfo" & index & ".xml")
            Me.Index = index
        End Sub

        Public Sub New()
            MyBase.New("CustomInfo.xml")

        End Sub

        Public Property Index As Integer

    End Class

    ''' <summary>
    ''' A lazily created singleton whose dictionary keeps one serialiser per index, so repeated
    ''' calls for the same index reuse one object.
    ''' </summary>
    Public Class SerialHolder
        Private Shared _inst As SerialHolder

        Private _dict As New Dictionary(Of Integer, XSerialiser)

        Public Shared ReadOnly Property Inst As SerialHolder
            Get
                If _inst Is Nothing Then
                    _inst = New SerialHolder
                End If
                Return _inst
            End Get
        End Property

        Public Function Getserialiser(ByVal index As Integer) As CR.Serialisation.XMLSerialise
            If Not _dict.ContainsKey(index) Then
                ' Index 0 uses the parameterless constructor, so its file name carries no number
                ' and its Index property keeps the default of 0.
                If index = 0 Then
                    _dict.Add(index, New XSerialiser)
                Else
                    _dict.Add(index, New XSerialiser(index))
                End If

            End If
            Return _dict(index)
        End Function
    End Class

    Public Sub SetMessageFont(ft As Drawing.Font)
        Font.setFont(ft)
    End Sub

    Public Sub SetUserFont(ft As Drawing.Font)
        UserFont.setFont(ft)
    End Sub

    Public Function GetMessageFont() As Drawing.Font
        Return Font.GetFont
    End Function

    Public Function GetUserFont() As Drawing.Font
        Return UserFont.GetFont
    End Function


    Public Interface IBackWardCompat
        Sub InitialiseFromPreviousVersion(cu As CustomInfo)
    End Interface

    ''' <summary>
    ''' Makes the user font a field-by-field copy of the message font, so the two are separate
    ''' objects; Deserialise calls this only on a freshly created instance.
    ''' </summary>
    Public Overridable Sub InitFromFromExistingSerialisedData()

        UserFont = New FontInfo With {.FontName = Font.FontName, .fstyle = Font.fstyle, .fsize = Font.fsize, .gunit = Font.gunit}
    End Sub

    ''' <summary>
    ''' Writes this instance through the index-0 serialiser; IsNew is cleared first so that the
    ''' stored data records that it has been saved.
    ''' </summary>
    Public Sub serialise()
        Dim ser As CR.Serialisation.XMLSerialise = Getserialiser()

        IsNew = False
        ser.Serialise(Me)
    End Sub

    ''' <summary>
    ''' When the index-0 serialiser yields Nothing, a new t is built, the optional hook imports old
    ''' settings, and only then is the user font copied from the message font, so an imported
    ''' message font also reaches the user font; a loaded instance skips all of these steps.
    ''' </summary>
    Public Shared Function Deserialise(Of t As {New, CustomInfo})(backwardCompat As IBackWardCompat) As t
        Dim cu As t = Getserialiser().Deserialise(Of t)()
        If cu Is Nothing Then
            cu = New t()
            backwardCompat?.InitialiseFromPreviousVersion(cu)
            cu.InitFromFromExistingSerialisedData()
        End If
        Return cu
    End Function

End Class

Public Class CustomData
    Implements ICustomData
    Public Const DEFAULTNAME As String = "default"
    Public Property Font As New CustomInfo.FontInfo
    Public Overridable Property ColumnHeadercolour As New CustomInfo.ColourWrapper
    Public Property IsNew As Boolean = True
    Public Overridable Property Name As String = DEFAULTNAME

    Public Overridable Property SharedCustData As SharedData
    Public Overridable Function getNewSharedData() As SharedData
        Return New SharedData
    End Function

    ''' <summary>
    ''' Deep-copies into another CustomData and silently ignores any other target type. The font
    ''' passes through a temporary Font that is disposed at once, and the colour is copied by value,
    ''' so source and target share no objects.
    ''' </summary>
    Public Sub CopyBaseData(target As ICustomData) Implements ICustomData.CopyBaseData
        Dim td As CustomData = TryCast(target, CustomData)
        If td Is Nothing Then Exit Sub

        With td
            Using srcFont As Drawing.Font = Font.GetFont
                td.Font = New CustomInfo.FontInfo(srcFont)
            End Using
            .ColumnHeadercolour = New CustomInfo.ColourWrapper(ColumnHeadercolour.Argb)
            .IsNew = IsNew
            .Name = Name
            ' A missing source SharedCustData leaves the target's value untouched; a missing
            ' target value is created through the target's overridable getNewSharedData, so a
            ' subclass can supply its own SharedData type.
            If SharedCustData IsNot Nothing Then
                If .SharedCustData Is Nothing Then
                    .SharedCustData = .getNewSharedData
                End If
                SharedCustData.CopyBaseData(td.SharedCustData)
            End If
        End With

    End Sub

    ''' <summary>
    ''' The clone is always a plain CustomData, so only the base members copied above carry over.
    ''' </summary>
    Public Function GetBaseClone() As ICustomData Implements ICustomData.GetBaseClone
        Dim td As New CustomData
        CopyBaseData(td)
        Return td
    End Function

End Class

Public Class SharedData
    Implements ICustomData
    Public Overridable Property ZoneList As New List(Of Integer)
    Public Property NEExcludeList As New List(Of Integer)

    ''' <summary>
    ''' Refills the target's existing lists in place instead of replacing them, so any references
    ''' already held to those lists see the new contents; order and duplicates are kept, and a
    ''' Nothing list on the target is created first.
    ''' </summary>
    Public Sub CopyBaseData(target As ICustomData) Implements ICustomData.CopyBaseData
        Dim td As SharedData = TryCast(target, SharedData)
        If td Is Nothing Then Exit Sub

        With td
            If .ZoneList Is Nothing Then
                .ZoneList = New List(Of Integer)
            Else
                .ZoneList.Clear()
            End If
            For Each i As Integer In ZoneList
                .ZoneList.Add(i)
            Next
            If .NEExcludeList Is Nothing Then
                .NEExcludeList = New List(Of Integer)
            Else
                .NEExcludeList.Clear()
            End If
            For Each i As Integer In NEExcludeList
                .NEExcludeList.Add(i)
            Next
        End With

    End Sub


    Public Overridable Function GetBaseClone() As ICustomData Implements ICustomData.GetBaseClone
        Dim td As New SharedData
        CopyBaseData(td)
        Return td
    End Function
End Class

Public Class JoinedData
    Implements ICustomData
    Public Property SharedCust As SharedData

    Public Property ViewUsers As Boolean = True
    Public Property UserHeightpercentage As Single = 0.5
    Public Property CUinfo As CustomData
    Public Property CMinfo As CustomData
    Public Property Name As String = "default"
    Public Property IsNew As Boolean = True

    ''' <summary>
    ''' The constructor calls the overridable CreateChildObjects, so a subclass can supply derived
    ''' children; that override runs before the subclass's own constructor body.
    ''' </summary>
    Public Sub New()
        CreateChildObjects()
    End Sub

    Protected Overridable Sub CreateChildObjects()
        SharedCust = New SharedData
        CUinfo = New CustomData
        CMinfo = New CustomData
    End Sub

    ''' <summary>
    ''' Copies by delegating to each child's CopyBaseData, so the source's children must not be
    ''' Nothing; a Nothing child on the target is left as it is, because those methods ignore a
    ''' Nothing target.
    ''' </summary>
    Public Sub CopyBaseData(target As ICustomData) Implements ICustomData.CopyBaseData
        Dim td As JoinedData = TryCast(target, JoinedData)
        If td Is Nothing Then Exit Sub
        With td
            SharedCust.CopyBaseData(.SharedCust)
            .ViewUsers = ViewUsers
            .UserHeightpercentage = UserHeightpercentage
            CUinfo.CopyBaseData(.CUinfo)
            CMinfo.CopyBaseData(.CMinfo)
            .Name = Name
            .IsNew = IsNew
        End With

    End Sub

    ''' <summary>
    ''' The new JoinedData already has fresh children from its constructor, and CopyBaseData then
    ''' fills them.
    ''' </summary>
    Public Function GetBaseClone() As ICustomData Implements ICustomData.GetBaseClone
        Dim td As New JoinedData
        CopyBaseData(td)
        Return td
    End Function

End Class
End Namespace

Namespace Devices.Mobile.Protocol

''' <summary>
''' end of transmission constant
''' </summary>
Public Class MeassageConstants
    Public Const EOT As Byte = 4
End Class

End Namespace
