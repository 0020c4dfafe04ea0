Imports System.ComponentModel
Imports System.Configuration.Install

Public Class Installer1

    ''' <summary>
    ''' Registers both installers; ServiceInstaller1.ServiceName must equal
    ''' SelbeNorService.ServiceName.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

End Class
