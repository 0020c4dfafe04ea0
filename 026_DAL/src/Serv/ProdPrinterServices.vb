' Loads a product printer with its connection and links the two objects in memory; the get-all
' hook adds nothing.
Namespace Serv
Public Class ProdPrinterServices : Inherits NMService(Of OBJ.ProdPrinter)


    Private Shared _inst As ProdPrinterServices
    Private prop As DAL.OBJ.ProdPrinter.lProp
    Public Shared ReadOnly Property Inst As ProdPrinterServices
        Get
            If _inst Is Nothing Then _inst = New ProdPrinterServices
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = OBJ.ProdPrinter.Prop
    End Sub

    Public Function GetOneAndConParent(nmpk As Integer) As OBJ.ProdPrinter
        Dim pp As New OBJ.ProdPrinter
        ' nmpk is compared with the printer's own primary key.
        pp.SqlData.InnerJoin(prop.NMConnection_Parent).Where(prop.PrimaryKey, nmpk)
        Dim ppl = GetListFromQuery(pp.SqlData)
        If ppl.Count > 0 Then
            ' Sets the connection's child reference back to the loaded printer, so code walking
            ' from the connection reaches this same object.
            ppl(0).NMConnection_Parent.ProdPrinter_Child = ppl(0)
            Return ppl(0)
        End If
        Return Nothing
    End Function

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)

    End Sub


End Class
End Namespace
