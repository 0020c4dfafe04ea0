' Integer option codes for output connections: signal polarity, 512/1200/2400 rates, alpha or
' numeric, tones A–D, a Chinese flag and a control bit.
Namespace OutputConnections
Public Class Constants
    Public Const RF_NORMAL = 0
    Public Const RF_INVERT = 1

    Public Const BPS512 = 0
    Public Const BPS1200 = 1
    Public Const BPS2400 = 2

    Public Const IS_ALPHA = 1

    Public Const IS_NUMERIC = 0

    Public Const TONE_A = 0
    Public Const TONE_B = 1
    Public Const TONE_C = 2
    Public Const TONE_D = 3

    Public Const CHINESE = 1
    Public Const NOT_CHINESE = 0

    Public Const CONTROL_BIT = 1
End Class
End Namespace
