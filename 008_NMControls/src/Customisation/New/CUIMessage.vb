' Customisation data for the current-message grid, applying font, column header colour and saved
' grid layout to a client form and saving that layout back. Layout is read from the per-form file
' named by LayoutFile, falling back to the shared message layout file when that is absent.
' InitFromPrevVersion first takes colour and font from an older CustomInfo, then lets the base
' copy the exclude and zone lists.
Imports System.Drawing
Imports NMApp.Client

Namespace Customisation.New
Public Class CUIMessage
    Inherits CustomDataUI

    Public Sub New(parent As JoinedCustInfo)
        MyBase.New(parent)
    End Sub


    Public Sub EnableCustomisation(frm As IClientForm, benable As Boolean)
        frm.gvcurrentMessage.OptionsCustomization.AllowColumnMoving = benable
        frm.gvcurrentMessage.OptionsCustomization.AllowColumnResizing = benable
        ' Filtering and sorting are switched off on every column whatever benable is; only column
        ' moving, resizing and the splitter follow the flag.
        For Each c As DevExpress.XtraGrid.Columns.GridColumn In frm.gvcurrentMessage.Columns
            c.OptionsFilter.AllowFilter = False
            c.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Next
        frm.spl.Enabled = benable
    End Sub
    Public Overrides ReadOnly Property InfoType As CustInfoType
        Get
            Return CustInfoType.Message
        End Get
    End Property
    Public Overrides Sub InitFromPrevVersion(cu As CustomInfo)
        ColumnHeadercolour = cu.MesageColumnHeadercolour
        SetFont(cu.GetMessageFont)
        MyBase.InitFromPrevVersion(cu)
    End Sub

    Public Sub SetgridFonts(frm As IClientForm)
        With frm
            Dim ff As Font = Me.GetFont
            ff = Me.Font.GetFont
            If .gvcurrentMessage IsNot Nothing Then
                .gvcurrentMessage.Appearance.HeaderPanel.Font = ff
                .gvcurrentMessage.Appearance.HeaderPanel.Options.UseFont = True

                .gvcurrentMessage.Appearance.Row.Font = ff
                .gvcurrentMessage.Appearance.Row.Options.UseFont = True

            End If
        End With
    End Sub

    Public Sub SetAllCustomItems(frm As IClientForm, bshouldrestore As Boolean)
        SetgridFonts(frm)

        ' The header colour is pushed to _chd whether or not a layout restore follows.
        frm._chd.CoumnheaderColor = Me.ColumnHeadercolour.GetColour
        If bshouldrestore Then
            RestorefromViewLayout(frm)
        End If
    End Sub
    Public ReadOnly Property SharedCustinfo As SharedDataUi
        Get
            Return SharedCustData
        End Get
    End Property

    ''' <summary>
    ''' Gives, for a name of "default", "Customdefault_Message.xml".
    ''' </summary>
    Protected Shared Function GetFileName(name As String)
        Return "Cust" & name & "_" & CustInfoType.Message.ToString & ".xml"
    End Function
    ''' <summary>
    ''' The generic clone and deserialise helpers need this parameterless constructor because of
    ''' their New constraint.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Overrides Sub Deserialise(frm As IClientForm, ByRef serr As String)
        Me.lDeserialise(Of CUIMessage)(frm, serr)
    End Sub
    Overloads Function CloneMe(Parent As JoinedData) As CUIMessage
        Return lCloneMe(Of CUIMessage)(Parent)
    End Function
    Public Overrides Sub RestorefromViewLayout(frm As IClientForm)
        If frm.gvcurrentMessage IsNot Nothing Then
            Dim s As String = Me.LayoutFile(frm)
            ' When the per-form layout file is missing, the shared message layout file is tried
            ' instead; if neither exists the grid keeps its current layout.
            If Not IO.File.Exists(s) Then
                s = CustomInfo.MsgLayoutFile & ".xml"
            End If
            If IO.File.Exists(s) Then
                frm.gvcurrentMessage.RestoreLayoutFromXml(s)
            End If


        End If
    End Sub

    ''' <summary>
    ''' Only the per-form file is written, so the shared fallback layout file is never overwritten
    ''' from here.
    ''' </summary>
    Public Overrides Sub SaveViewLayout(frm As IClientForm)
        Dim s As String = Me.LayoutFile(frm)
        If frm.gvcurrentMessage IsNot Nothing Then
            frm.gvcurrentMessage.SaveLayoutToXml(s)
        End If
    End Sub


End Class
End Namespace
