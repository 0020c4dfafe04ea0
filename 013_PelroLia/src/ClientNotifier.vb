Imports TCP = TComm.Comm.TCPAsync
Imports TCom = TComm.Comm
Imports CS = CodeEx
Imports PelroLia.Protocol
