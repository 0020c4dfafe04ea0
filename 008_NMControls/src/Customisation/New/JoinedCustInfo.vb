' Coordinates the joined user-grid and message-grid customisation for a client form. It holds a
' user part, a message part and a shared zone and event filter part as child objects, which
' CreateChildObjects replaces with their UI-aware types. Most public members forward to those
' three children, and the ClientForm setter pushes the form into the user and message parts so
' later calls can reach it. Settings are stored as one XML file per form: Serialise writes the
' data and then the grid layouts, while Deserialise reads the form's file, or falls back to a
' legacy CustomInfo.xml, and then restores the layouts. Layout sizing splits the height left after
' the ribbon, splitter and status bar between the user view and the message grid by
' UserHeightpercentage.
Imports NMApp.Client
Imports DAL.OBJ

Namespace Customisation.New
    Public Class JoinedCustInfo
        Inherits JoinedData
        Implements ICustInfo
        Sub New()
        End Sub
        ''' <summary>
        ''' Overrides the base hook so that the three child fields hold the UI-aware classes, each
        ''' given this instance as its parent; the DirectCast accessors further down depend on these
        ''' exact types.
        ''' </summary>
        Protected Overrides Sub CreateChildObjects()
            SharedCust = New SharedDataUi(Me)

            CUinfo = New CUIUser(Me)
            CMinfo = New CUIMessage(Me)
        End Sub


        ''' <summary>
        ''' Stores the flag on this object first, then lets each child apply its own grid-specific
        ''' enabling to the form.
        ''' </summary>
        Public Sub EnableCustomisation(ByVal frm As IClientForm, ByVal benable As Boolean)

            CustomisationEnabled = benable

            'call for type specific items 
            UserCustInfo.EnableCustomisation(frm, benable)
            MsgCustinfo.EnableCustomisation(frm, benable)

        End Sub

        Public ReadOnly Property MesaageGridFontString() As String
            Get
                Return MsgCustinfo.Font.ToString
            End Get
        End Property

        Public ReadOnly Property UserGridFontString() As String
            Get
                Return UserCustInfo.Font.ToString
            End Get
        End Property

        ''' <summary>
        ''' Reads and writes the colour through the ColumnHeadercolour member of the raw field,
        ''' which is a different path from UserColumnHeaderColour further down.
        ''' </summary>
        Public Property UserColumnHeaderCol() As Color
            Get
                Return CUinfo.ColumnHeadercolour.GetColour
            End Get
            Set(ByVal value As Color)
                CUinfo.ColumnHeadercolour.SetColor(value)
            End Set
        End Property
        Public Property MsgColumnHeaderCol() As Color
            Get
                Return CMinfo.ColumnHeadercolour.GetColour
            End Get
            Set(ByVal value As Color)
                CMinfo.ColumnHeadercolour.SetColor(value)
            End Set
        End Property
        ''' <summary>
        ''' Takes and returns the excluded notify events as one delimited string, which the shared
        ''' part converts to and from its list.
        ''' </summary>
        Public Property NEExcludes() As String
            Get
                Return SharedDataUIInfo.NEExcludes
            End Get
            Set(ByVal Value As String)
                SharedDataUIInfo.NEExcludes = Value
            End Set
        End Property
        Public Property Zones() As String
            Get
                Return SharedDataUIInfo.Zones
            End Get
            Set(ByVal Value As String)
                SharedDataUIInfo.Zones = Value
            End Set
        End Property

        Public ReadOnly Property Site() As DAL.OBJ.SiteInfo
            Get
                Return SharedDataUIInfo.Site
            End Get
        End Property

        ''' <summary>
        ''' DirectCast throws InvalidCastException if the field holds any other type, so
        ''' CreateChildObjects must have run before this or the two accessors below are used.
        ''' </summary>
        Public ReadOnly Property UserCustInfo() As CUIUser

            Get
                Return DirectCast(cuinfo, CUIUser)
            End Get
        End Property

        Public ReadOnly Property MsgCustinfo() As CUIMessage
            Get
                Return DirectCast(CMinfo, CUIMessage)
            End Get
        End Property
        Public ReadOnly Property SharedDataUIInfo() As SharedDataUi
            Get
                Return DirectCast(SharedCust, SharedDataUi)
            End Get

        End Property

        ''' <summary>
        ''' Restores the user grid only when the form has a user view, but always restores the
        ''' message grid.
        ''' </summary>
        Public Sub RestorefromViewLayout(ByVal frm As IClientForm)
            If frm.userview1 IsNot Nothing Then
                UserCustInfo.RestorefromViewLayout(frm)
            End If
            MsgCustinfo.RestorefromViewLayout(frm)

        End Sub

        ''' <summary>
        ''' Unlike the restore path, this saves both grids without checking whether the form has a
        ''' user view.
        ''' </summary>
        Public Sub SaveViewLayout(frm As IClientForm)
            UserCustInfo.SaveViewLayout(frm)
            MsgCustinfo.SaveViewLayout(frm)
        End Sub
        ''' <summary>
        ''' ClientForm is set first so that both children already point at the form when their own
        ''' SetAllCustomItems runs.
        ''' </summary>
        Public Sub SetAllCustomItems(ByVal frm As IClientForm, ByVal bshouldrestoregrid As Boolean)
            ClientForm = frm
            MsgCustinfo.SetAllCustomItems(frm, bshouldrestoregrid)
            UserCustInfo.SetAllCustomItems(frm, bshouldrestoregrid)
            'the splitter can have been set to false or true but the form  had dynamically made everything else visible/invissible based on users 
            'so need to change again so that the msg grid nmow

            If frm.gvcurrentMessage IsNot Nothing Then
                ' With a message grid present, the user view and its splitter are shown or hidden
                ' by ViewUsers, overriding whatever visibility the form had already applied.
                frm.userview1.Visible = ViewUsers
                If frm.spl IsNot Nothing Then frm.spl.Visible = ViewUsers
                ' The available height is measured after the splitter's visibility is set, so a
                ' hidden splitter is not subtracted.
                Dim dis As Integer = GetTotalAvalableDistance(frm.form.ClientRectangle, frm.spl, frm.rc, frm.rsb)


                If viewusers Then
                    ' For example, 650 pixels available and a percentage of 0.4 give a user view
                    ' 260 pixels high; the Double result is converted to the Integer height.
                    frm.UserView1.Height = dis * UserHeightpercentage
                Else
                    frm.UserView1.Height = 0
                End If
            Else
                'no msgview
                frm.userview1.Init()
                frm.userview1.Visible = True
                If frm.spl IsNot Nothing Then frm.spl.Visible = ViewUsers
            End If
            ' Run last so that the zone dictionary is rebuilt from the current ZoneList after both
            ' grids are set up.
            SharedDataUIInfo.SetAllCustomItems()


        End Sub

        ''' <summary>
        ''' The inverse of the sizing in SetAllCustomItems: a user view 260 pixels high out of 650
        ''' available stores 0.4, ready to be reapplied when the form is next laid out.
        ''' </summary>
        Public Sub SetUserHTPercentage(ByVal frm As IClientForm)
            Dim rectClient As System.Drawing.Rectangle = frm.form.ClientRectangle
            Dim dis As Integer = GetTotalAvalableDistance(rectClient, frm.spl, frm.rc, frm.rsb)
            UserHeightpercentage = frm.userview1.Height / dis

        End Sub
        ''' <summary>
        ''' The ribbon height is always subtracted, so RibbonControl1 must be supplied; the splitter
        ''' and status bar are subtracted only when present and visible. For example, an 800-pixel
        ''' client area with a 120-pixel ribbon, a visible 4-pixel splitter and a visible 26-pixel
        ''' status bar leaves 650.
        ''' </summary>
        Private Function GetTotalAvalableDistance(ByVal clientrectangle As Rectangle, ByVal Splitter1 As System.Windows.Forms.Splitter, ByVal RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl, ByVal RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar) As Integer
            'total height 
            'take away status barextra
            'take away splitter 
            Dim dis As Integer = clientrectangle.Height - RibbonControl1.Height
            If Splitter1 IsNot Nothing Then
                If Splitter1.Visible Then
                    dis = dis - Splitter1.Height
                End If
            End If
            If RibbonStatusBar1 IsNot Nothing Then
                If RibbonStatusBar1.Visible Then
                    dis = dis - RibbonStatusBar1.Height
                End If
            End If

            Return dis


        End Function

        Public Function GetZoneNames() As String
            Return SharedDataUIInfo.GetZoneNames()
        End Function

        Public Sub SetgridFonts(ByVal frm As IClientForm)
            UserCustInfo.SetgridFonts(frm)
            MsgCustinfo.SetgridFonts(frm)

        End Sub

        Public Sub SetGridHeights(ByVal frm As IClientForm)
            ' Only acts when the form has a message grid: the combined height of the two grids is
            ' shared again, so 200 plus 300 at 0.4 gives the user view 200.
            If frm.CMGrid IsNot Nothing Then

                'get the available space 

                frm.UserView1.Height = (frm.UserView1.Height + frm.CMGrid.Height) * UserHeightpercentage
            End If
        End Sub
        ''' <summary>
        ''' XmlIgnore keeps XmlSerializer from writing this pass-through list when this class itself
        ''' is serialised.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
       Public Property ZoneList() As System.Collections.Generic.List(Of Integer)
            Get
                Return SharedDataUIInfo.ZoneList
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of Integer))
                SharedDataUIInfo.ZoneList = value
            End Set
        End Property

        Public ReadOnly Property InfoType() As CustInfoType Implements ICustInfo.InfoType
            Get
                Return CustInfoType.Joined
            End Get
        End Property

        Private _clientform As IClientForm
        Public Property ClientForm() As IClientForm Implements ICustInfo.ClientForm
            Get
                Return _clientform
            End Get
            Set(ByVal value As IClientForm)
                ' Setting the form here also sets it on the user and message children, but not on
                ' the shared part.
                _clientform = value
                UserCustInfo.ClientForm = value
                MsgCustinfo.ClientForm = value
            End Set
        End Property

        ''' <summary>
        ''' XML is read and written as the plain JoinedData base type, not as this UI class;
        ''' Deserialise(Of T) uses this type to build its serializer.
        ''' </summary>
        Public ReadOnly Property SerialisedType() As Type Implements ICustInfo.SerialisedType
            Get
                Return GetType(JoinedData)
            End Get
        End Property

        Public Sub SetzoneStatusBar(ByVal frm As IClientForm)
            SharedDataUIInfo.SetzoneStatusBar(frm)
        End Sub
        ''' <summary>
        ''' Lets each of the three children pick its own settings out of the legacy CustomInfo
        ''' object.
        ''' </summary>
        Public Sub InitFromPrevVersion(ByVal cu As CustomInfo) Implements ICustInfo.InitFromPrevVersion
            UserCustInfo.InitFromPrevVersion(cu)
            MsgCustinfo.InitFromPrevVersion(cu)
            SharedDataUIInfo.InitFromPrevVersion(cu)
        End Sub
        Public Property UserColumnHeaderColour() As System.Drawing.Color
            Get
                Return UserCustInfo.HeaderColour
            End Get
            Set(ByVal Value As System.Drawing.Color)
                UserCustInfo.HeaderColour = Value
            End Set
        End Property
        Public Property MessageColumnHeaderColour() As System.Drawing.Color
            Get
                Return MsgCustinfo.HeaderColour
            End Get
            Set(ByVal Value As System.Drawing.Color)
                MsgCustinfo.HeaderColour = Value
            End Set
        End Property
        Public Property TestProperty() As Boolean
            Get
                Return _TestProperty
            End Get
            Set(value As Boolean)
                _TestProperty = value
            End Set
        End Property
        Dim _TestProperty As Boolean

        Public Property CustomisationEnabled as Boolean Implements ICustInfo.CustomisationEnabled

        ''' <summary>
        ''' The grid layouts are saved even when the XML write fails, and only after that does the
        ''' error text become an InvalidOperationException naming the file.
        ''' </summary>
        Sub Serialise(ByVal frm As IClientForm)
            Dim filename As String = GetFileName(frm)
            Dim s As String = ""
            lSerialise(Me.GetBaseClone, filename, s)
            SaveViewLayout(frm)
            If s <> "" Then
                Throw New InvalidOperationException("Could not save settings to " & filename & ": " & s)
            End If
           
        End Sub
        ''' <summary>
        ''' Does nothing in this class; it is Overridable, so a subclass can supply its own
        ''' behaviour.
        ''' </summary>
        Public Overridable Sub Deserialise(defaultstring As String, ByRef serr As String)
            'removed to stop the need to recompile this for every customer.
            
        End Sub
        ''' <summary>
        ''' Reads the data into this object and then restores both grid layouts from the view layout
        ''' store, mirroring the order used by Serialise.
        ''' </summary>
        Public Overridable Sub Deserialise(frm As IClientForm, ByRef serr As String)
            Deserialise(Of JoinedCustInfo)(Me, frm, serr)
            RestorefromViewLayout(frm)

        End Sub


        ''' <summary>
        ''' Copies the base data into a fresh instance that is bound to the given form; the form is
        ''' set before the copy so the clone's children already have it.
        ''' </summary>
        Public Overridable Function CloneMe(frm As IClientForm) As JoinedCustInfo
            Dim clone As JoinedCustInfo = New JoinedCustInfo()
            clone.ClientForm = frm
            CopyBaseData(clone)

            'user cust info is copied because it's a child class and so are created in populate


            Return clone
        End Function


        ''' <summary>
        ''' Builds the same file name pattern as the form overload below: a name of "Ops" and an
        ''' info type whose text is "Joined" give "CustOps_Joined.xml".
        ''' </summary>
        Public Shared Function GetFileName(ByVal name As String, ByVal infotype As CustInfoType)
            Return "Cust" & name & "_" & infotype.ToString & ".xml"
        End Function

        ''' <summary>
        ''' A non-empty CustomName wins over the form's own Name, so two forms that share a
        ''' CustomName read and write the same file.
        ''' </summary>
        Friend Shared Function GetFileName(ByVal frm As IClientForm)
            'the form name should be overridden by the custom name if supplied
            Dim formname As String
            If frm.CustomName <> "" Then

                formname = "Cust" & frm.CustomName & "_" & frm.infotype.ToString & ".xml"
            Else
                formname = "Cust" & frm.form.Name & "_" & frm.infotype.ToString & ".xml"

            End If

            Return formname



        End Function

        ''' <summary>
        ''' When sfile is missing, the code looks for a legacy CustomInfo.xml in the current
        ''' directory and converts it, and if neither file exists cuobj stays as it was. When sfile
        ''' exists, it is read as cuobj's SerialisedType and copied into cuobj; if the result is not
        ''' an ICustomData or the read fails, nothing is copied and serr holds any read error.
        ''' </summary>
        Public Shared Sub Deserialise(Of T As ICustInfo)(cuobj As T, sfile As String, ByRef serr As String)
            'look for custom [form]info.xml , if not standard info.xml if not custominfo.xml

            If IO.File.Exists(sfile) = False Then

                'look for customInfo.xml files
                If IO.File.Exists("CustomInfo.xml") Then
                    'Deserialise Standard 
                    sfile = "CustomInfo.xml"
                    Dim obj As CustomInfo = lDeserialise(Of CustomInfo)(sfile, serr)
                    If obj IsNot Nothing Then
                        cuobj.InitFromPrevVersion(obj)
                    End If
                End If

            Else
                ' TryCast yields Nothing rather than throwing when the deserialised object does
                ' not implement ICustomData.
                Dim io As ICustomData = TryCast(lDeserialise(cuobj.SerialisedType, sfile, serr), ICustomData)
                If io IsNot Nothing Then
                    io.CopyBaseData(cuobj)
                End If

            End If
        End Sub
        ''' <summary>
        ''' Sets the form on the target before loading, so that the children it forwards to have the
        ''' form by the time the data is copied in.
        ''' </summary>
        Public Shared Sub Deserialise(Of T As ICustInfo)(cuobj As T, frm As IClientForm, ByRef serr As String)
            Dim sfile As String = GetFileName(frm)


            'try user+formname+type.xml


            cuobj.ClientForm = frm

            Deserialise(cuobj, sfile, serr)


        End Sub
        ''' <summary>
        ''' attempt to initialise from versioned previous xml doc , named CustomInfo.XML
        ''' </summary>
        ''' <typeparam name="t"></typeparam>
        ''' <param name="name"></param>
        ''' <param name="serr"></param>
        ''' <param name="sfile"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function InitfFromPrevious(Of t As {New, ICustInfo})(name As String, ByRef serr As String, sfile As String) As t
            ' Only the name "default" triggers the legacy load, and the passed sfile is always
            ' replaced by CustomInfo.xml. In any other case the function ends without a Return, so
            ' the caller gets Nothing.
            If name = "default" Then
                If IO.File.Exists("CustomInfo.xml") Then

                    'Deserialise Standard 
                    sfile = "CustomInfo.xml"
                    Dim obj As CustomInfo = lDeserialise(Of CustomInfo)(sfile, serr)
                    Dim io As t = New t()
                    io.InitFromPrevVersion(obj)
                    Return io

                End If

            End If
        End Function
        ''' <summary>
        ''' Assembles a plain JoinedData from this object's own fields and from base-type snapshots
        ''' of the three children, so the result carries none of the UI subclasses.
        ''' </summary>
        Private Function GetJoinedData() As JoinedData

            Dim jd As New JoinedData
            'copy the base stuff

           


            jd.Name = Name
            jd.IsNew = IsNew
            jd.ViewUsers = ViewUsers
            jd.UserHeightpercentage = UserHeightpercentage
            'need to pull out the child objects

            jd.CUinfo = UserCustInfo.GetBaseData
            jd.CMinfo = MsgCustinfo.GetBaseData
            jd.SharedCust = SharedDataUIInfo.GetBaseData

            Return jd
        End Function




        ''' <summary>
        ''' Any exception, whether from building the serializer, deleting the old file or writing
        ''' the new one, is caught and its message is put into serr instead of being thrown.
        ''' </summary>
        Public Shared Sub lSerialise(ByVal obj As Object, ByVal path As String, ByRef serr As String)
            Try


                ' create an instance of the XmlSerializer class;
                Dim xs As New System.Xml.Serialization.XmlSerializer(obj.GetType)
                'delete the file if exists
                If System.IO.File.Exists(path) Then
                    ' The old file is removed first, so the StreamWriter always starts from an
                    ' empty file.
                    System.IO.File.Delete(path)
                End If

                Using wr As System.IO.TextWriter = _
                    New System.IO.StreamWriter(path)

                    xs.Serialize(wr, obj)
                End Using

            Catch ex As Exception
                serr = ex.Message
            End Try
        End Sub
        ''' <summary>
        ''' Returns Nothing without setting serr when the serializer cannot be built for stype or
        ''' the file is absent; a parse failure sets serr, and the function then also ends with
        ''' Nothing.
        ''' </summary>
        Public Shared Function lDeserialise(ByVal stype As System.Type, ByVal _path As String, ByRef serr As String) As Object
            Dim xs As Xml.Serialization.XmlSerializer


            ' The serializer is created on every call from the given type instead of being kept.
            Try
                'base from type 
                'type may change so don't store

                xs = New System.Xml.Serialization.XmlSerializer(stype)
            Catch ex As Exception
                'something wrong  with form custom info so default

                Return Nothing

            End Try
            If System.IO.File.Exists(_path) = False Then
                Return Nothing
            Else

                ' create an instance of the XmlSerializer class;
                ' specify the type of object to be deserialized

                Using wr As System.Xml.XmlReader _
                    = System.Xml.XmlReader.Create(_path)

                    ' Use the Deserialize method to restore the object's state.

                    Try
                        Return xs.Deserialize(wr)


                    Catch ex As Exception
                        ' Control continues past End Using to the end of the function, so the
                        ' result is Nothing after serr is set.
                        serr = ex.Message
                    End Try
                End Using
            End If
        End Function
        ''' <summary>
        ''' generic version , get around access problems of non auto create 
        ''' </summary>
        ''' <typeparam name="t"></typeparam>
        ''' <param name="_path"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function lDeserialise(Of t)(ByVal _path As String, ByRef serr As String) As t
            ' This behaves like the non-generic overload, but the result is already typed as t, so
            ' callers such as Deserialise need no cast.
            Dim xs As Xml.Serialization.XmlSerializer
            Try
                'base from type 
                xs = New System.Xml.Serialization.XmlSerializer(GetType(t))
            Catch ex As Exception
                'something wrong  with form custom info so default
                Return Nothing

            End Try
            If System.IO.File.Exists(_path) = False Then
                Return Nothing
            Else
                ' create an instance of the XmlSerializer class;
                ' specify the type of object to be deserialized

                Using wr As System.Xml.XmlReader _
                    = System.Xml.XmlReader.Create(_path)

                    ' Use the Deserialize method to restore the object's state.

                    Try
                        Return xs.Deserialize(wr)


                    Catch ex As Exception
                        ' As in the non-generic overload, the function ends here and returns the
                        ' default value of t, which is Nothing for reference types.
                        serr = ex.Message
                    End Try
                End Using
            End If
        End Function
    End Class
End Namespace
