' Edits one serial port settings object through a data-bound form. The constructor binds a default
' NMApp.CommPortSetings instance and has the nested builder create lookup and spin editors in
' LayoutControlGroup2, filling the port name list from GetPortList. DataType and Settings each
' replace the bound object, and endedit commits pending editor values into it.
Imports TComSettings.CommPort
Imports TComSettings.Com
Imports TComSettings
Imports DevExpress.XtraEditors
Imports AldaZa

Public Class SerialSettings

    Private Class editBuilder
        Inherits EditorBuilder

        ''' <summary>
        ''' Supplies the CPName dropdown from the current port list; any other property name matches
        ''' no case and returns Nothing.
        ''' </summary>
        Protected Overrides Function GetLookUpEditList(Of t)(sproperty As String, ph As CodeEx.STypes.TDWrapper) As EditorBuilder.ListData
            Select Case sproperty
                Case "CPName"
                    Return GetStrWrapperList(NMApp.CommPortSetings.GetPortList())

            End Select

        End Function

    End Class

    Public Sub endedit()
        CommPortSetingsBindingSource.EndEdit()
    End Sub

    Dim _Setting As ICommPortSettings


    Dim _DataType As Type = GetType(NMApp.CommPortSetings)
    Public Property DataType() As Type
        Get
            Return _DataType
        End Get
        Set(value As Type)
            ' The instance is created first, so a type without a parameterless constructor or
            ' ICommPortSettings throws before _DataType changes.
            _Setting = Activator.CreateInstance(value)
            _DataType = value
            CommPortSetingsBindingSource.DataSource = _Setting
        End Set
    End Property
    Public Property Settings As ICommPortSettings
        Get
            Return _Setting
        End Get
        Set(value As ICommPortSettings)
            _Setting = value
            CommPortSetingsBindingSource.DataSource = _Setting
        End Set
    End Property
    Public Sub New()

        InitializeComponent()
        _Setting = New NMApp.CommPortSetings
        CommPortSetingsBindingSource.DataSource = _Setting
        Dim db As New editBuilder
        db.BuildEnumLookupandSpins(Of NMApp.CommPortSetings)(LayoutControlGroup2)
    End Sub

    Public ReadOnly Property DisplayString As String
        Get
            If _Setting IsNot Nothing Then


                ' Fields are joined with commas, e.g. COM1 at 9600 baud begins "COM1,9600,"
                ' followed by data bits, handshake, parity and stop bits.
                Return String.Concat(
                       _Setting.CPName, ",",
                       _Setting.BaudRate, ",",
                       _Setting.DataBits.ToString, ",",
                       _Setting.Handshake.ToString, ",",
                       _Setting.Parity.ToString, ",",
                       _Setting.StopBits.ToString)
            Else
                Return "Comm Port Setting"
            End If
        End Get
    End Property


End Class
