' Ways a cancel can apply: all in group (1) or main button (2).
Namespace OBJ
Public Enum CancelBys
    All_In_Group = 1
    Main_Cancel_Button = 2

End Enum
End Namespace
