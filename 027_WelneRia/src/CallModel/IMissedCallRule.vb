' A contract that decides whether one call record counts as missed.
Namespace CallModel
Public Interface IMissedCallRule
  Function IsMissed(ByVal rec As CallRecord) As Boolean
End Interface
End Namespace
