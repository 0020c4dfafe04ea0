' Singleton data service for ProdPrinter rows. Its lookup fetches one printer by key together with
' its parent NMConnection, then links the two objects both ways before returning the printer.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Imports NMApp.Product
Imports NMApp.Product.Printing
Namespace Serv
Public Class ProdPrinterSv
    Inherits NMService(Of ProdPrinter)


#Region "singleton"

    Private Shared _inst As ProdPrinterSv
    Public Shared ReadOnly Property Inst() As ProdPrinterSv
        Get
            If _inst Is Nothing Then _inst = New ProdPrinterSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    Private prop As ProdPrinter.XProp = ProdPrinter.Prop

#End Region


    ''' <summary>
    ''' The key filter runs on the connection join, so a printer without a connection is not found.
    ''' With no match, the function ends without Return and yields Nothing.
    ''' </summary>
    Public Function GetOneAndConParent(nmpk As Integer) As ProdPrinter
        Dim xpp As New ProdPrinter
        With xpp.SqlData
            Dim fpp As List(Of ProdPrinter)
            With .InnerJoin(prop.NMConnection_Parent)
                .Where(prop.PrimaryKey, nmpk)
            End With
            fpp = GetListFromQuery(xpp.SqlData)
            If fpp.Count > 0 Then
                ' Points the loaded connection back at this printer, so code that navigates from
                ' the connection reaches the same object.
                fpp(0).NMConnection_Parent.ProdPrinter_Child = fpp(0)
                Return fpp(0)
            End If
        End With

    End Function

    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        'this may be used to add joins and other things

    End Sub

End Class
End Namespace
