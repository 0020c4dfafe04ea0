Namespace My

    ''' <summary>
    ''' The My.Settings accessor that goes with MySettings.Designer.vb.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty

        ''' <summary>
        ''' The help keyword ties this property to the My.Settings help topic in the designer; it
        ''' does not change what the property returns.
        ''' </summary>
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.TComSettings.My.MySettings
            Get
                ' Each read goes through the shared Default property, so all code using
                ' My.Settings reaches the settings through one access point.
                Return Global.TComSettings.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
