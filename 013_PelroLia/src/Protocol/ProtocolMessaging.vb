Namespace Protocol
''' <summary>
''' Codes start at 1 and follow declaration order, so inserting a member renumbers every later code.
''' </summary>
Public Enum MSGTypes
    Are_Files_Ready = 1
    Files_are_Ready
    Sending_File
    ClientReady
    Files_Not_Ready
    Are_Upgrader_files_Ready
    Upgrader_Files_Are_Ready
    ClientReady_for_Upgrader
    Sending_Upgrader_File
    Upgrade_Files_Not_Ready
    File_Received_OK
    ShutDown_Client_and_StartInstaller
    No_Files_Available ' returned from the server when it is building the files on startup. Log this message and wait for another request
    Wrong_Client_Type
    UploadFail
End Enum
''' <summary>
''' Field index within a protocol message, starting at 0 for MsgType.
''' </summary>
Public Enum MsgPositions
    MsgType
    Application
    FileName
    Filesize
    TotalUploadSize
    FileVersion
    ByteDataCount
    IsLastfile
    ByteCheck
End Enum

End Namespace
