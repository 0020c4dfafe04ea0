Imports Xunit

Namespace SelbeNorTests

    ''' <summary>
    ''' frmMain opens every screen through Openchild: one maximised MDI child per screen type. The
    ''' main window is not shown here (its Load runs the registration check).
    ''' </summary>
    <Collection("DAL database")>
    Public Class MainWindowTests

        <Fact>
        Public Sub Openchild_KeepsOneMaximisedChildPerScreenType()
            Using m As New SelbeNor.frmMain(Nothing)
                Dim a = m.Openchild(Of SelbeNor.frmEula)()
                Dim b = m.Openchild(Of SelbeNor.frmEula)()
                Assert.Same(a, b)
                Assert.Same(m, a.MdiParent)
                Assert.Equal(FormWindowState.Maximized, a.WindowState)
                Dim other = m.Openchild(Of SelbeNor.frmAppLog)()
                Assert.NotSame(CType(a, Form), other)
                Assert.Equal(2, m.MdiChildren.Length)

                ' A closed child is not reused.
                a.Close()
                a.Dispose()
                Dim c = m.Openchild(Of SelbeNor.frmEula)()
                Assert.NotSame(a, c)
            End Using
        End Sub
    End Class

End Namespace
