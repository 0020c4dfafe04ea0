Public Class IGT
    Public Const MessageDelimiter As Char = ":"c
    Public Enum MachineActions
        Card_Removed = 902
        Card_Inserted = 901
        Attendant_Button_Request = 910
        Service_Button_Request_Off = 911
        Service_Button_Request_On = 912
        Slot_door_closed = 402
        Illegal_slot_door_open = 405
        Invalid_Action = 0
    End Enum
    ''' <summary>
    ''' Digits are collected from the first digit onward, and non-digits after it are skipped. For
    ''' example, "A9x02" gives 902, Card_Removed. A string with no digits, or digits that do not
    ''' fit an Integer, gives Invalid_Action. Codes not defined in MachineActions also give
    ''' Invalid_Action.
    ''' </summary>
    Public Shared Function GetMachineAction(ByVal str As String) As MachineActions
        Dim isnum As Boolean
        Dim chars As Char
        Dim numstr As String = String.Empty
        Dim otherstr As String = String.Empty
        Dim actionval As Integer

        For i As Integer = 0 To str.Length - 1
            chars = str(i)

            If isnum = False Then
                If IsNumeric(chars) Then
                    isnum = True
                    numstr &= CStr(chars)
                End If
            Else
                If Not IsNumeric(chars) Then

                    otherstr &= CStr(chars)
                Else
                    numstr &= CStr(chars)
                End If
            End If
        Next
        If Not Integer.TryParse(numstr, actionval) Then
            Return MachineActions.Invalid_Action
        End If

        Try
            If Not [Enum].IsDefined(GetType(MachineActions), actionval) Then
                Return MachineActions.Invalid_Action
            End If
            Return CType(actionval, MachineActions)
        Catch ex As Exception
            Return MachineActions.Invalid_Action
        End Try
    End Function
End Class
