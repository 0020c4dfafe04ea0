Namespace Interfaces
    ''' <summary>
    ''' Allow is checked per message. HasFilter and ShouldPassthrough are settable flags.
    ''' </summary>
    Public Interface IPassThroughFilter
        Function Allow(ByVal cm As DAL.OBJ.CurrentMessage) As Boolean
        Property HasFilter() As Boolean
        Property ShouldPassthrough() As Boolean
        Property DelayMs() As Integer 'if this is set then that many ms will be waited between passthroughs


    End Interface
End Namespace
