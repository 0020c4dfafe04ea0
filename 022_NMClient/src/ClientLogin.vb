''' <summary>
''' The client's login check (frmMain: settings and logs need NMClient, leaving needs
''' AddLocations): the front-office login dialog for the given minimum access level. It returns
''' DialogResult.OK on a good login.
''' </summary>
Public Class ClientLogin
    Inherits DalnoRo.frmLogin

    Public Sub New(ByVal minLevel As NMApp.AccessLevels)
        MyBase.New(minLevel)
    End Sub
End Class
