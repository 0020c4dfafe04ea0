' Names the nineteen column positions of a transaction row, zero to eighteen, so code can index
' columns by name instead of number.
Namespace Konami
Public Enum DBColumns
    ALERTID '0
    TRANSACTIONID '1
    GAMINGDATE '2
    TRANSTYPE '3
    TRANSDESC '4
    CREDITAMT '5
    DEBITAMT  '6
    ASSETNUM  '7
    ZONE      '8
    BANK      '9
    STAND     '10
    PCARDID   '11
    PCARDTYPE '12
    PFIRSTNAME '13
    PLASTNAME  '14
    EMPCARDID  '15
    EFIRSTNAME '16
    ELASTNAME  '17
    DBDATE     '18
End Enum
End Namespace
