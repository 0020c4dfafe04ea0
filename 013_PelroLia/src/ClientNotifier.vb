Imports TCP = TComm.Comm.TCPAsync
Imports TCom = TComm.Comm
Imports TComSettings = TCommSettings2
Imports CS = CodeEx
Imports PelroLia.Protocol
