' Provides an edit form for one NMConnection object. The constructor builds a nested
' EditFormBuilder subclass from the NMConnection.DB service, this form and the object. In its
' AfterLoad override, that builder passes the NMConnection found in the form's binding source to
' the output-items control. The form exposes its bars, layout group and binding source through
' IEditForm.
Imports AldaZa
Imports AldaZa.Redesign

Public Class frmIPOutputEdit
Implements IEditForm


    ''' <summary>
    ''' Set once in the constructor and held for the life of the form.
    ''' </summary>
    Private _builder As EB

    Private Class EB
        Inherits Redesign.EditForm.EditFormBuilder(Of DAL.OBJ.NMConnection)


        Public Sub New(listbuider As CR.Serv.IService(Of DAL.OBJ.NMConnection), frm As frmIPOutputEdit, obj As DAL.OBJ.NMConnection)
            MyBase.New(listbuider, frm, obj)
        End Sub

        ''' <summary>
        ''' Casts the base's stored form back to this form type so its designer controls can be
        ''' reached; CType throws if another form type was stored.
        ''' </summary>
        Private ReadOnly Property fm As frmIPOutputEdit
            Get
                Return CType(_frm, frmIPOutputEdit)
            End Get
        End Property

        Public Overrides Sub AfterLoad(obj As DAL.OBJ.NMConnection)

            ' TryCast gives Nothing when the data source is not a single NMConnection, and then
            ' the output-items control gets no parent.
            Dim nmc = TryCast(fm.NMConnectionBindingSource.DataSource, DAL.OBJ.NMConnection)
            If nmc IsNot Nothing Then
                fm.UcOutputItems1.SetParent(nmc)
            End If

        End Sub
    End Class

    Private Class nameoj
        Private _ino As GPI.IDisplayFieldObject
        Sub New(ino As GPI.IDisplayFieldObject)
            _ino = ino
        End Sub

        Public Overrides Function ToString() As String
            Return _ino.DisplayName
        End Function

        ''' <summary>
        ''' Returns the wrapped object's key if it implements IPK, otherwise the boxed Integer 0.
        ''' </summary>
        Public ReadOnly Property PrimaryKey As Object
            Get

                Dim pk As GPI.IPK = TryCast(_ino, GPI.IPK)
                If pk IsNot Nothing Then
                    Return pk.PrimaryKey
                End If
                Return 0
            End Get
        End Property
    End Class

    Public Sub New(nmcon As DAL.OBJ.NMConnection)
        InitializeComponent()

        _builder = New EB(DAL.OBJ.NMConnection.DB, Me, nmcon)

    End Sub


    Private Sub frmNMConnectionEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Removes the title-bar close, minimize and maximize buttons when the form loads.
        ControlBox = False

    End Sub

    ''' <summary>
    ''' Gives callers that work through IEditForm access to the form itself.
    ''' </summary>
    Public ReadOnly Property Frm As Form Implements IEditForm.Frm
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ExitBar As DevExpress.XtraBars.BarButtonItem Implements IEditForm.ExitBar
        Get
            Return BarExit
        End Get
    End Property

    Public ReadOnly Property SaveBar As DevExpress.XtraBars.BarButtonItem Implements IEditForm.SaveBar
        Get
            Return BarSave
        End Get
    End Property

    Public ReadOnly Property ControlGroup As DevExpress.XtraLayout.LayoutControlGroup Implements IEditForm.ControlGroup
        Get
            Return LayoutControlGroup1
        End Get
    End Property

    Public ReadOnly Property BindingSource As BindingSource Implements IEditForm.BindingSource
        Get
            Return NMConnectionBindingSource
        End Get
    End Property

End Class
