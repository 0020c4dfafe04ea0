Namespace Sensors
    ''' <summary>
    ''' Implemented by controls that keep a selected state and must react to deselection.
    ''' </summary>
    Public Interface ISelect


        ''' <summary>
        ''' Sets control as selected, and informs when it needs to be deselected
        ''' </summary>
        ''' <param name="select1"></param>
        Sub Selected(ByVal select1 As Boolean)

    End Interface



End Namespace
