' Builds a dialog for creating or editing a report's scheduling and e-mail record, handing the
' record, the database service and this form to the nested EB builder, which binds fields and
' drives loading and saving. Both constructors fill in a default report name before the builder is
' created, so the title and the bound object agree. The form hands its bars, layout group and
' binding source to the builder through the interface properties. The period lookup and
' EB.AfterLoad both call setVis, so the day and month fields match the chosen period while editing
' and on first display.
Imports DevReportSettings

Public Class frmReportInfoEdit
    Implements AldaZa.Redesign.IEditForm

    ''' <summary>
    ''' Created in each constructor and kept for the form's life; it owns the binding and save
    ''' logic.
    ''' </summary>
    Private _builder As EB

    ''' <summary>
    ''' Creates a new record for the given report type; the optional callback can adjust that record
    ''' after the builder has it.
    ''' </summary>
    Public Sub New(ByVal rtype As NMApp.Reports.ReportTypes, Optional ByVal RiAction As Action(Of DAL.OBJ.ReportInfo) = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        Dim ri As New DAL.OBJ.ReportInfo
        ' Underscores become spaces, so a value named Daily_Sales would give "Daily Sales".
        ri.ReportName = rtype.ToString.Replace("_", " ")
        ri.ReportType = rtype
        ' Default run time is eight hours past the standard empty date, i.e. 08:00.
        ri.TimeofDay = ALTEVIA.Dates.Standard.EMPTYDATE.AddHours(8)


        Me.Text = "Save Eail Report" & ri.ReportName

        _builder = New EB(DAL.OBJ.ReportInfo.DB, Me, ri)

        ' Runs after the builder exists, so the callback changes the same object the builder is
        ' bound to.
        If RiAction IsNot Nothing Then
            RiAction.Invoke(ri)
        End If

    End Sub


    Public Sub New(ByVal ri As DAL.OBJ.ReportInfo)

        ' This call is required by the designer.
        InitializeComponent()

        ' Only an empty name is replaced; a saved name is kept as is.
        If ri.ReportName = "" Then
            ri.ReportName = ri.ReportType.ToString.Replace("_", " ")
        End If

        Me.Text = "Save Eail Report" & ri.ReportName

        _builder = New EB(DAL.OBJ.ReportInfo.DB, Me, ri)

    End Sub


    ''' <summary>
    ''' Hides the window's system buttons, so the form is closed only through the bar buttons.
    ''' </summary>
    Private Sub frmNMConnectionEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.ControlBox = False
    End Sub


    ''' <summary>
    ''' These properties expose designer controls so the shared builder can find and wire them.
    ''' </summary>
    Public ReadOnly Property Frm As Form Implements AldaZa.Redesign.IEditForm.Frm
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property ExitBar As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IEditForm.ExitBar
        Get
            Return barCancel
        End Get
    End Property

    Public ReadOnly Property SaveBar As DevExpress.XtraBars.BarButtonItem Implements AldaZa.Redesign.IEditForm.SaveBar
        Get
            Return barSave
        End Get
    End Property

    Public ReadOnly Property ControlGroup As DevExpress.XtraLayout.LayoutControlGroup Implements AldaZa.Redesign.IEditForm.ControlGroup
        Get
            Return LayoutControlGroup1
        End Get
    End Property

    Public ReadOnly Property BindingSource As System.Windows.Forms.BindingSource Implements AldaZa.Redesign.IEditForm.BindingSource
        Get
            Return ReportInfoBindingSource
        End Get
    End Property


    ' put all defauls in this class.
    Private Class EB
        Inherits AldaZa.Redesign.EditForm.EditFormBuilder(Of DAL.OBJ.ReportInfo)

        ''' <summary>
        ''' Property descriptors for ReportInfo, used below for the lookup value member.
        ''' </summary>
        Private prop As DAL.OBJ.ReportInfo.XProp = DAL.OBJ.ReportInfo.Prop

        Public Sub New(listbuider As CR.Serv.IService(Of DAL.OBJ.ReportInfo),
                       frm As frmReportInfoEdit, obj As DAL.OBJ.ReportInfo)

            MyBase.New(listbuider, frm, obj)

        End Sub

        Private ReadOnly Property fm As frmReportInfoEdit
            Get
                Return _frm
            End Get
        End Property

        Public Overrides Sub AfterLoad(obj As DAL.OBJ.ReportInfo)
            ' Reads the object actually bound, and skips setVis when the data source is not a
            ' ReportInfo.
            Dim ri = TryCast(fm.ReportInfoBindingSource.DataSource, DAL.OBJ.ReportInfo)
            If ri IsNot Nothing Then
                fm.setVis(ri.ReportPeriod)
            End If
        End Sub

        Protected Overrides Sub SaveButton_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The base save runs first; the e-mail users are saved only if the record is still
            ' valid afterwards.
            MyBase.SaveButton_ItemClick(sender, e)

            Dim ri = EditObject

            If ri.IsValid Then
                ri.SaveEmailUsersfrom()
            End If

        End Sub

        Public Overrides Function GetListData(fieldName As String) As AldaZa.Redesign.ListData
            ' The ReportNMUsers field lists e-mail users by name; other fields use the base lookup
            ' data.
            If fieldName = "ReportNMUsers" Then
                Return New AldaZa.Redesign.ListData(DAL.OBJ.NMUser.DB.GetEmailUsers, DAL.OBJ.NMUser.Prop.NMUserName.ToString) With {
                    .ValueMember = prop.PrimaryKey.ToString
                }
            Else
                Return MyBase.GetListData(fieldName)
            End If


        End Function
    End Class

    Private Sub ReportPeriodLookUpEdit_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles ReportPeriodLookUpEdit.EditValueChanging
        ' Uses the value being chosen, not the current one, so visibility changes before the edit
        ' is committed.
        Dim PeriodType As ReportPeriods = e.NewValue
        setVis(PeriodType)
    End Sub

    Private Sub setVis(ByVal period As ReportPeriods)
        ' Periods with no case here leave the fields as they were.
        Select Case period

            Case ReportPeriods.Hourly

                Me.ItemForDayofMonth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForDayOfWeek.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForMonthOfYear.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never


            Case ReportPeriods.Daily

                Me.ItemForDayofMonth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForDayOfWeek.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForMonthOfYear.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never


            Case ReportPeriods.Monthly

                Me.ItemForDayofMonth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.ItemForDayOfWeek.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForMonthOfYear.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never


            Case ReportPeriods.Weekly

                Me.ItemForDayofMonth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForDayOfWeek.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.ItemForMonthOfYear.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never


            ' Annual reports need both a day of the month and a month.
            Case ReportPeriods.Annually

                Me.ItemForDayofMonth.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
                Me.ItemForDayOfWeek.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
                Me.ItemForMonthOfYear.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

        End Select
    End Sub

End Class
