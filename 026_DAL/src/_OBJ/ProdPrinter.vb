' Maps a row of the ProdPrinters table and keeps a NamePort object in step with it: setting the
' name, the address or the local flag stores the value in a field and copies it into the NamePort.
' Assigning a whole NamePort works the other way, filling the fields from the port and raising a
' change notice for PrinterName. DisplayName and PrinterName share one field, which lets the
' printer serve as an IDisplayFieldObject whose display column is PrinterName. Validation
' attributes require a name and limit the name and the address to 100 characters.
Imports SQLLib
Imports DAL.Serv
Imports System.ComponentModel.DataAnnotations
Imports NMApp.Product.Printing
Namespace OBJ
Public Class ProdPrinter
  Inherits SqlObject
  Implements GPI.IDisplayFieldObject
#Region "Class Defs"
  Public Shared ReadOnly Property Prop() As XProp
    Get
      If _Prop Is Nothing Then _Prop = New XProp
      Return _Prop
    End Get
  End Property
  Private Shared _Prop As XProp
  Public Class XProp
    Inherits PropListBase
    Public PrinterName, Address, IsLocal, NMConnection_Parent, PrinterStatus, OutputType As String
    Sub New()
      PrinterName = "PrinterName"
      Address = "Address"
      IsLocal = "IsLocal"
      NMConnection_Parent = "NMConnection_Parent"
      PrinterStatus = "PrinterStatus"
      OutputType = "OutputType"
    End Sub
  End Class
#End Region

#Region "Properties"
  Public Sub New()
    MyBase.New()
  End Sub

  Public Overrides ReadOnly Property GetTableName() As String
    Get
      Return "ProdPrinters"
    End Get
  End Property
  Public Overrides ReadOnly Property PrimaryKeyName() As String
    Get
      Return "ProdPrinter_ID"
    End Get
  End Property

    ''' <summary>
    ''' Starts as OutPutTypes.None until it is set.
    ''' </summary>
    Dim _OutputType As OutPutTypes = OutPutTypes.None
    ''' <summary>
    ''' if we use network printer (IRD,ICB) or local printer(APG-H) or other printers for communication
    ''' </summary>
    Public Property OutputType As OutPutTypes
        Set(ByVal value As OutPutTypes)
            _OutputType = value
        End Set
        Get
            Return _OutputType
        End Get
    End Property

    Dim _IsLocal As Boolean = False
    Public Property IsLocal() As Boolean
        Get
            Return _IsLocal
        End Get
        Set(ByVal value As Boolean)
            _IsLocal = value
            ' _NamePort is created with the object and the NamePort setter ignores Nothing, so a
            ' port always exists to receive this flag.
            _NamePort.IsLocal = value
        End Set
    End Property


    Protected _PrinterName As String
    <Required(ErrorMessage:="Please enter a printer name"), MaxLength(100, ErrorMessage:="The length of the name is beyond the maximum of 100")>
    Public Overridable Property DisplayName() As String Implements GPI.IDisplayFieldObject.DisplayName
        Get
            Return _PrinterName
        End Get
        Set(ByVal value As String)
            _PrinterName = value
            ' Nothing is stored in the field but not passed on, so the NamePort keeps its last
            ' name.
            If value IsNot Nothing Then _NamePort.Printername = value
        End Set
    End Property
    ''' <summary>Column PrinterName of the table; the same value as DisplayName.</summary>
    Public Property PrinterName As String
        Get
            Return _PrinterName
        End Get
        Set(value As String)
            ' Goes through DisplayName so that the NamePort is updated as well.
            DisplayName = value
        End Set
    End Property

    Protected _Address As String
    <MaxLength(100, ErrorMessage:="The length of the address is beyond the maximum of 100")>
    Public Overridable Property Address() As String
        Get
            Return _Address
        End Get
        Set(ByVal value As String)
            _Address = value
            ' As with the name, Nothing clears the field but leaves the port name unchanged.
            If value IsNot Nothing Then _NamePort.PortName = value
        End Set
    End Property

  Protected _NMConnection_Parent As NMConnection
  Public Overridable Property NMConnection_Parent() As NMConnection
    Get
      Return _NMConnection_Parent
    End Get
    Set(ByVal value As NMConnection)
      _NMConnection_Parent = value
    End Set
  End Property
  Private _PrinterStatus As String = ""
  Public Property PrinterStatus() As String
    Get
      Return _PrinterStatus
    End Get
    Set(ByVal value As String)
      _PrinterStatus = value
    End Set
  End Property

  Public Shared ReadOnly Property DB() As Serv.ProdPrinterSv
    Get
      Return Serv.ProdPrinterSv.Inst
    End Get
  End Property
    Public ReadOnly Property Description() As String Implements GPI.IDisplayFieldObject.Description
        Get

        End Get
    End Property

    ''Return the display field name
    Public ReadOnly Property DisplayField As String Implements GPI.IDisplayFieldObject.DisplayField
        Get
            ' Returns the column name "PrinterName", not the printer's name.
            Return Prop.PrinterName
        End Get
    End Property

    Public Sub SetParent(obj As GPI.IPK) Implements GPI.IDisplayFieldObject.SetParent

    End Sub

    Private _NamePort As New NMApp.Product.Printing.NamePort()
    Public Property NamePort As NMApp.Product.Printing.NamePort
        Get
            Return _NamePort
        End Get
        Set(value As NMApp.Product.Printing.NamePort)
            ' Nothing is ignored and the current port stays in place. IsLocal and Address are
            ' written straight to their fields because the port they would copy into is the one
            ' just assigned. The name goes through DisplayName, which writes the same value back
            ' into that port. For example, a port whose Printername is "P1" sets both DisplayName
            ' and PrinterName to "P1" and then raises the notice for "PrinterName".
            If value IsNot Nothing Then
                _NamePort = value
                _IsLocal = value.IsLocal
                _Address = value.PortName
                DisplayName = value.Printername
                'Broadcast the printer name change to the objects that reference it
                OnValueChanged(Prop.PrinterName)
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
