Namespace Product.Printing

    ''' <summary>
    ''' Each value equals the CmProperty value for the same field, e.g. Member 9 and MemberName 9.
    ''' </summary>
    Public Enum PrintItemVals

        Request_Time = 1
        Machine = 2
        Zone = 3
        Sequence = 4
        PLU = 5
        Product = 6
        Tier = 7
        Member_ID = 8
        Member = 9
        Attendant = 10
        ''' <summary>
        ''' None 0 has no CmProperty counterpart, so converting it gives a CmProperty value with no
        ''' name.
        ''' </summary>
        None = 0
    End Enum

    ''' <summary>
    ''' CmProperty has no 0 member, so a default value names no field.
    ''' </summary>
    Public Enum CmProperty
        Time_Received = 1
        Machine_IDString = 2
        ZoneName = 3
        SequenceName = 4
        ProductIdentifier = 5
        ProductName = 6
        MemberGroupName = 7
        Memberid = 8
        MemberName = 9
        AttendantName = 10

    End Enum

    Public Enum OutPutTypes

        Printer = 0
        External_Socket = 1
        ''' <summary>
        ''' None is another name for Printer (0), so an unset output type selects the printer.
        ''' </summary>
        None = Printer
        FileOut = 2
    End Enum

    ''' <summary>
    ''' Not_Set is 99, so zero matches no printer status.
    ''' </summary>
    Public Enum PrinterStatus

        Not_Set = 99
        ''' <summary>
        ''' Status codes run from 12 to 19 with no gaps. The uppercase names below repeat 12 to 17.
        ''' </summary>
        Printer_Off_Line = 12
        Paper_End = 13
        Printer_Paper_Near_End = 14
        Printer_Cover_Open = 15
        Auto_cutter_error = 16
        Unrecoverable_error = 17
        Draw_Open = 18
        Paper_Feeding = 19
        OFFLINE = Printer_Off_Line
        PAPEREND = Paper_End
        PAPERNEAREND = Printer_Paper_Near_End
        COVEROPEN = Printer_Cover_Open
        AUTOCUTTERERROR = Auto_cutter_error
        UNRECOVERABLEERROR = Unrecoverable_error
    End Enum

    Public Enum PrintTiming
        Immediate = 1
        On_Attendant_Found = 2
        ''' <summary>
        ''' Four names here equal Immediate (1), and Assignment equals On_Attendant_Found (2). Alarm
        ''' 3 and OnPayment 4 are new values.
        ''' </summary>
        PrintImmediately = Immediate
        Start = Immediate
        AtOriginal = Immediate
        Always = Immediate
        Assignment = On_Attendant_Found
        Alarm = 3
        OnPayment = 4
    End Enum

End Namespace
