Imports System.Reflection
Imports DAL.OBJ
Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' Set Up > Products "Products by Category": Exit is held while a category printing at once has
    ''' no escalation that would print or send it; only Ignore leaves the screen anyway.
    ''' </summary>
    <Collection("DAL database")>
    Public Class ProductsTests
        Inherits ScreenTestBase

        <Fact>
        Public Sub ProductCategories_ExitIsHeldUntilPrintTimingIsSettled_OrIgnored()
            Saved(ProdCategory.DB, New ProdCategory With {.CategoryName = "C" & SiteData.Tag})
            Dim f = Open(Of SelbeNor.frmProdCategorys)()
            Dim log As New List(Of String)
            Dim answer = Function(button As String) CType(Sub(d As Form)
                                                                log.Add(CStr(d.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(d)))
                                                                CalviLioTests.DialogAnswer.Click(d, button)
                                                            End Sub, Action(Of Form))

            Answering(Sub() Click(f, "BarExit"), answer("Abort"))
            Assert.Contains("will not be escalated or printed", log.Single)
            Assert.False(f.IsDisposed)

            Answering(Sub() Click(f, "BarExit"), answer("Ignore"))
            Assert.True(f.IsDisposed)
        End Sub

    End Class

End Namespace
