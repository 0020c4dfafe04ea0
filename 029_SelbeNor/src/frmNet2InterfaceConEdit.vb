''' <summary>
''' Dialog for editing a connection fixed to the Net2Interface type. The constructor sets its type
''' and connect flags. Load binds either the connection linked to a matching ProdPrinter or the
''' passed object. Save validates the bound object, copies it into the passed one and saves it.
''' </summary>
Public Class frmNet2InterfaceConEdit

    Private _nmcon As DAL.OBJ.NMConnection


    Public Sub New(ByVal nmcon As DAL.OBJ.NMConnection)

        ' This call is required by the designer.
        InitializeComponent()

        ' These values overwrite whatever the caller set on the passed object.
        nmcon.ConnectionType = NMApp.ConnectionType.Net2Interface
        nmcon.Target = NMApp.ConnectionTargets.[Interface]
        nmcon.ConnectEachTime = False
        nmcon.WaitforReadONConnect = True

        Me._nmcon = nmcon
        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub BarSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles BarSave.ItemClick

        Dim nmcon As DAL.OBJ.NMConnection
        nmcon = CType(NMConnectionBindingSource.DataSource, DAL.OBJ.NMConnection)

        If nmcon.IsValid Then

            ' The edited values go into the constructor's object, so the caller sees them even
            ' when Load bound a different instance.
            nmcon.DBCopymeToTarget(CType(_nmcon, SQLLib.Common.IDbCloneable))
            DAL.OBJ.NMConnection.DB.SaveObject(nmcon)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' The dialog stays open and shows the object's error text.
            MsgBox(nmcon.sError)
        End If


    End Sub

    Private Sub BarExit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
        Handles BarExit.ItemClick

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub frmPrinterConnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load


        Dim prodPrinter As DAL.OBJ.ProdPrinter
        prodPrinter = DAL.OBJ.ProdPrinter.DB.GetOneAndConParent(CType(_nmcon.PrimaryKey, Integer))

        If prodPrinter IsNot Nothing Then
            NMConnectionBindingSource.DataSource = prodPrinter.NMConnection_Parent
        Else
            ' If no printer is found, a new one is created on the passed object, and that object
            ' is edited directly.
            _nmcon.CreateNewprodPrinter()
            NMConnectionBindingSource.DataSource = _nmcon


        End If


        Dim EdtBuilder As AldaZa.EditorBuilder
        EdtBuilder = New AldaZa.EditorBuilder
        EdtBuilder.SetService(DAL.OBJ.Splitter.DB)
        EdtBuilder.BuildEnumLookupandSpins(Of DAL.OBJ.NMConnection)(LayoutControlGroup2)




    End Sub

End Class
