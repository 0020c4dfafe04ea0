Namespace CallModel
''' <summary>
''' Values are numbered explicitly, so they stay fixed if members are reordered.
''' </summary>
Public Enum CallFieldType
  Text = 0
  DateAndTime = 1
  Duration = 2
  Number = 3
  YesNo = 4
  Outcome = 5
  ' The names CallFieldRegistry uses for the same kinds.
  [String] = Text
  DateTime = DateAndTime
  [Decimal] = Duration
  Int32 = Number
  EscLevelMissed = YesNo
End Enum
End Namespace
