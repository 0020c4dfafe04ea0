' Call outcomes, numbered from 1, so a zero value matches no outcome.
Namespace CallModel
Public Enum CallOutcome
  Served = 1
  Missed = 2
  Unassigned = 3
End Enum
End Namespace
