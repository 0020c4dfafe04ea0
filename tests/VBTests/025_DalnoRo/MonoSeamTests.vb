Imports System.Windows.Forms
Imports DAL.OBJ
Imports NMApp
Imports Xunit

Namespace DalnoRoTests

    ''' <summary>
    ''' Front-office jobs that pass where the screens meet Mono's WinForms or the DevExpress
    ''' stand-in: a value saved from the ribbon while its field has the cursor, bound lookups.
    ''' </summary>
    <Collection("DAL database")>
    Public Class MonoSeamTests
        Private ReadOnly _db As DALTests.DalDbFixture

        Public Sub New(db As DALTests.DalDbFixture)
            _db = db
        End Sub

        <Fact>
        Public Sub LocationName_TypedAndSavedAtOnce_IsStored()
            Using f As New DalnoRo.frmClientRegSettings()
                f.Show()
                FrontOffice.Pump(300)
                Dim location = FrontOffice.Field(Of TextBox)(f, "ClientLocationTextBox")
                location.Focus()
                location.Text = "Cage Desk"
                FrontOffice.Answer(Sub() FrontOffice.ClickBar(f, "barSave"))
                Assert.Equal("Cage Desk", New ClientRegistry().ClientLocation)
            End Using
        End Sub

    End Class

End Namespace
