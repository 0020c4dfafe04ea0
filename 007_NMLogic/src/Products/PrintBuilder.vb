' Turns a message into printable text. InitRefresh loads the print items. BuildPrintData then
' reads each item's named message property through a property wrapper and writes one tab-separated
' name and value line per item. InitRefresh must run first, since the list is unset until then.
Imports ADebug
Imports NMApp
Imports CodeEx.STypes
Namespace Products
Public Class PrintBuilder
    Private Shared _inst As PrintBuilder
    Public Shared ReadOnly Property Inst As PrintBuilder
        Get
            If _inst Is Nothing Then _inst = New PrintBuilder
            Return _inst
        End Get

    End Property

    Private _List As Generic.List(Of DAL.OBJ.PrintItem)
    Private Sub New()

    End Sub


    Dim ph As TDWrapper = Discover.GetWrapper(Of DAL.OBJ.CurrentMessage)()
    Public Sub InitRefresh()
        _List = DAL.OBJ.PrintItem.DB.GetPrintItems()

    End Sub

    Public Function BuildPrintData(cm As DAL.OBJ.CurrentMessage) As String
        Dim builder As String = ""
        Dim val As Object
        Dim str As String = ""
        For Each PrtItem In _List
            Try
                str = PrtItem.CmProperty.ToString()
                val = ph.GetValue(str, cm)
                ' Dates are formatted; a null value leaves nothing after the tab. An item that
                ' throws is logged and left out of the text.
                If val IsNot Nothing AndAlso val.GetType Is GetType(Date) Then
                    val = Formatting.DateFMT.DateandTime(val)
                End If
                builder &= PrtItem.ItemName & vbTab & val & vbNewLine

            Catch ex As Exception
                DebugBase.Current?.WriteEX("", ex)
            End Try

        Next
        Return builder
    End Function

End Class
End Namespace
