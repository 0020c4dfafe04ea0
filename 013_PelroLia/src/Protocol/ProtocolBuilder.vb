' Builds and parses the messages of a file transfer: one leading type byte followed by
' comma-terminated text fields, and every builder here writes nine commas. The ProtocolBuilder
' functions fill the fields for each message type, and the Upgrader nested class writes the same
' messages with type codes 6 to 10. protocoldata reads a received buffer back into named text
' properties and treats any bytes after the checksum field as extra data. BuildFileSend puts the
' file checksum into the message, so the receiver can compare it through ByteCheckOk.
Imports System.IO

Namespace Protocol

	Public Class BuilderArgs
		Public version As String
		Public Application As String
		Public filename As String
		Public Sub New(application As String)
			Me.Application = application
		End Sub
	End Class
	Public Class ProtocolBuilder

		Public Const DATASIZE As Integer = 500
		Const ETX As Byte = &H3

		Public Shared Function GetEndofFile() As CR.Bytes.ByteAppender
			Dim Application As String = ""
			Return New CR.Bytes.ByteAppender(Application)
		End Function

		''' <summary>
		''' Same running byte sum modulo 100000 as BteAndFileFunctions.GetCheckBytes; it reads the
		''' whole file, so every BuildFileSend call costs one full pass over the file.
		''' </summary>
		Public Shared Function GetCheckBytes(fi As System.IO.FileInfo) As Integer
			Dim fs As New FileStream(fi.FullName, FileMode.Open, FileAccess.Read, FileShare.Read)
			Dim cur As Integer
			Dim bt As Byte
			Dim byt(0) As Byte

			Using br As New BinaryReader(fs)
				While br.BaseStream.Position < br.BaseStream.Length
					cur += br.ReadByte()
					cur = cur Mod 100000
				End While
			End Using

			Return cur

		End Function

		''' <summary>
		''' Writes the enum value as the type byte followed by nine empty fields, so every text
		''' property of the parsed message is empty.
		''' </summary>
		Public Shared Function BuildBasicReply(msgtype As MSGTypes) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(msgtype))
			ba.Append(",") 'Application
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") ' 10

			Return ba
		End Function

		''' <summary>
		''' Type 13; only the Application field, the second after the type byte, is filled.
		''' </summary>
		Public Shared Function BuildFilesNoFilesAvailableReply(Application As String) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(13))
			ba.Append(",") 'execdatapath
			ba.Append(Application & ",") 'Application
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") ' 10

			Return ba
		End Function

		''' <summary>
		''' Treats a zero first byte as invalid, since Nothing converts to 0 for a Byte; a missing
		''' appender is reported as valid.
		''' </summary>
		Public Shared Function IsValidProtocol(ba As CR.Bytes.ByteAppender) As Boolean
			If ba IsNot Nothing Then
				Return ba.Buff(0) <> Nothing
			End If
			Return True
		End Function
		Public Shared Function IsValidProtocol(sb As TComm.SycroSocket.SockBuff) As Boolean
			If sb.ba IsNot Nothing Then
				Return sb.ba.Buff(0) <> Nothing
			End If
			Return True
		End Function

		''' <summary>
		''' Type 11, like type 15 below, carries the file name in the third field, after the empty
		''' first field and Application.
		''' </summary>
		Public Shared Function BuildFileReceivedOK(filename As String, Application As String) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(11))
			ba.Append(",") 'execdatapath
			ba.Append(Application & ",") 'Application

			ba.Append(filename & ",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") ' 10

			Return ba
		End Function

		Public Shared Function BuildFileUploadFail(filename As String, Application As String) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(15))
			ba.Append(",") 'execdatapath
			ba.Append(Application & ",") 'Application

			ba.Append(filename & ",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") ' 10

			Return ba
		End Function

		''' <summary>
		''' Type 3: the file name, its length, the overall total, the last-file flag as True or
		''' False and the checksum go in fields three, four, five, eight and nine. Text values must
		''' not contain commas, because the parser splits on them and a comma would shift every
		''' later field.
		''' </summary>
		Public Shared Function BuildFileSend(fi As IO.FileInfo, islastfile As Boolean, totalsize As Long, Application As String) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(3))
			ba.Append(",") 'execdatapath
			ba.Append(Application & ",") 'Application

			ba.Append(fi.Name & ",")
			ba.Append(fi.Length & ",")
			ba.Append(totalsize & ",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(islastfile & ",")
			Dim bytcheck As String = GetCheckBytes(fi).ToString
			ba.Append(bytcheck)
			ba.Append(",") ' 10

			Return ba
		End Function

		''' <summary>
		''' Type 1: the requested file name goes in field three and the version in field six.
		''' </summary>
		Public Shared Function BuildAreFilesReadyRequest(args As BuilderArgs) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(1))
			ba.Append(",")
			ba.Append(args.Application & ",")
			ba.Append(args.filename & ",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(args.version & ",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") ' 10

			Return ba
		End Function

		''' <summary>
		''' Type 2: the total upload size goes in field five.
		''' </summary>
		Public Shared Function BuildFileAreReadyReply(totalUploadsize As Long, Application As String) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(2))
			ba.Append(",")
			ba.Append(Application & ",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(totalUploadsize & ",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") ' 11

			Return ba
		End Function

		''' <summary>
		''' Type 4 with the version in field six; the three-argument overload below writes 8 instead
		''' when isupgrader is True, the same code as Upgrader.BuildClientReadyReply.
		''' </summary>
		Public Shared Function BuildClientReadyReply(args As BuilderArgs) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(4))
			ba.Append(",") 'execdatapath
			ba.Append(args.Application & ",") 'Application
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(args.version & ",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") '10
			Return ba
		End Function

		''' <summary>
		''' Type 12 with only Application filled.
		''' </summary>
		Public Shared Function BuildShutDownRestart(Application As String) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(12))
			ba.Append(",") 'execdatapath
			ba.Append(Application & ",") 'Application
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") ' 10

			Return ba
		End Function
		Public Shared Function BuildClientReadyReply(version As String, isupgrader As Boolean, Application As String) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender

			If Not isupgrader Then
				ba.Append(CByte(4))
			Else
				ba.Append(CByte(8))
			End If
			ba.Append(",") 'execdatapath
			ba.Append(Application & ",") 'Application
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(version & ",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") '10

			Return ba
		End Function

		Public Shared Function GetProtocolData(ba As CR.Bytes.ByteAppender) As protocoldata
			Return New protocoldata(ba)
		End Function

		''' <summary>
		''' Type 5 with only Application filled.
		''' </summary>
		Public Shared Function BuildFilesNotReadyReply(Application As String) As CR.Bytes.ByteAppender
			Dim ba As New CR.Bytes.ByteAppender
			ba.Append(CByte(5))
			ba.Append(",") 'execdatapath
			ba.Append(Application & ",") 'Application
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",")
			ba.Append(",") ' 10

			Return ba
		End Function

		''' <summary>
		''' Mirrors the builders above with codes 9, 6, 7, 8 and 10 in place of 3, 1, 2, 4 and 5,
		''' which is the range IsUpgraderFiles recognizes.
		''' </summary>
		Public Class Upgrader

			Public Shared Function BuildFileSend(fi As IO.FileInfo, islastfile As Boolean, totalsize As Long, Application As String) As CR.Bytes.ByteAppender
				Dim ba As New CR.Bytes.ByteAppender
				ba.Append(CByte(9))
				ba.Append(",") 'execdatapath
				ba.Append(Application & ",") 'Application

				ba.Append(fi.Name & ",")
				ba.Append(fi.Length & ",")
				ba.Append(totalsize & ",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(islastfile & ",")
				Dim bytcheck As String = GetCheckBytes(fi).ToString
				ba.Append(bytcheck)
				ba.Append(",") ' 10

				Return ba
			End Function

			Public Shared Function BuildAreFilesReadyRequest(args As BuilderArgs) As CR.Bytes.ByteAppender
				Dim ba As New CR.Bytes.ByteAppender
				ba.Append(CByte(6))
				ba.Append(",")
				ba.Append(args.Application & ",")
				ba.Append(args.filename & ",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(args.version & ",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(",") ' 10

				Return ba
			End Function

			Public Shared Function BuildFileAreReadyReply(totalUploadsize As Long, Application As String) As CR.Bytes.ByteAppender
				Dim ba As New CR.Bytes.ByteAppender
				ba.Append(CByte(7))
				ba.Append(",")
				ba.Append(Application & ",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(totalUploadsize & ",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(",") ' 11

				Return ba
			End Function

			Public Shared Function BuildClientReadyReply(args As BuilderArgs) As CR.Bytes.ByteAppender
				Dim ba As New CR.Bytes.ByteAppender
				ba.Append(CByte(8))
				ba.Append(",") 'execdatapath
				ba.Append(args.Application & ",") 'Application
				ba.Append(",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(args.version & ",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(",") '10
				Return ba
			End Function

			Public Shared Function BuildFilesNotReadyReply(Application As String) As CR.Bytes.ByteAppender
				Dim ba As New CR.Bytes.ByteAppender
				ba.Append(CByte(10))
				ba.Append(",") 'execdatapath
				ba.Append(Application & ",") 'Application
				ba.Append(",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(",")
				ba.Append(",") ' 10

				Return ba
			End Function

		End Class

		''' <summary>
		''' Parses a received message, or on the receiving side tracks progress against an expected
		''' file size. Every text property holds the raw field string, and only FilesizeLong and
		''' ByteCheckOk turn fields into numbers.
		''' </summary>
		Public Class protocoldata
			Dim _ba As CR.Bytes.ByteAppender
			Dim _lastCommapos As Integer

			Public CurrentTotal As Long

			Public Sub IncTotalReceived(ds As Integer)
				CurrentTotal += ds
			End Sub
			''' <summary>
			''' Progress-tracking form: only Filesize and ByteCheck are set and no buffer is kept,
			''' so MsgType, ExtraData and ToString need the buffer constructor instead.
			''' </summary>
			Public Sub New(filesize As Integer)
				ByteCheck = ""
				Me.Filesize = filesize
			End Sub
			Public Function GetCut(ba As CR.Bytes.ByteAppender) As Integer
				Dim cutofflength As Integer
				' Filesize is a String converted here, so it must be numeric. For example,
				' CurrentTotal 900, a 150-byte appender and Filesize 1000 give a difference of 50
				' and a return of 206; with CurrentTotal 800 the difference is -50 and -1 comes
				' back.
				Dim difference As Integer = CurrentTotal + ba.Length - Filesize
				If difference >= 0 Then
					Return 256 - difference
				End If
				Return -1

			End Function
			''' <summary>
			''' The order matters: setLastComma must find the end of the text fields before splitBa
			''' can cut them out.
			''' </summary>
			Public Sub New(ba As CR.Bytes.ByteAppender)
				ByteCheck = ""
				_ba = ba
				setLastComma()
				splitBa()
				Dim isnum = IsNumeric(Me.MsgType.ToString)

			End Sub

			Private Sub setLastComma()

				' The count starts at -1 and is raised before the check, so the first comma counts
				' as 0. The scan skips index 0, which holds the type byte. If the buffer has too
				' few commas, _lastCommapos stays 0.
				Dim cnt As MsgPositions = -1
				For index As Integer = 1 To _ba.Length - 1
					If Microsoft.VisualBasic.Chr(_ba.Buff(index)) = "," Then
						cnt += 1
						If cnt = MsgPositions.ByteCheck Then
							_lastCommapos = index
						End If

					End If
				Next


			End Sub

			Private Sub splitBa()
				Dim index As MsgPositions = -1
				' Each piece after the first is stored through the wrapper into the property whose
				' name matches the current MsgPositions member. Those member names and their order
				' must therefore follow the field order the builders write. The first piece is
				' skipped because it holds the type byte.
				Dim wr As CodeEx.STypes.TDWrapper = CodeEx.STypes.Discover.GetWrapper(Of protocoldata)

				index = MsgPositions.MsgType
				For Each stg As String In _ba.GetStringAt(0, _lastCommapos).Split(","c)
					If index <> MsgPositions.MsgType Then
						wr.SetValue(index.ToString, Me, stg)
					End If
					index += 1
				Next
			End Sub

			Friend ReadOnly Property MsgType As MSGTypes
				Get
					Return CType(_ba.Buff(0), MSGTypes)
				End Get
			End Property
			Property Application As String

			Property FileName As String

			Property Filesize As String

			Property TotalUploadSize As String

			Property FileVersion As String

			Property ByteDataCount As String

			Property IsLastfile As String

			Property ByteCheck As String
			''' <summary>
			''' Copies every byte after the comma at _lastCommapos into a new t; returns Nothing
			''' when no such bytes exist or when anything fails.
			''' </summary>
			Public Function ExtraData(Of t As {CR.Bytes.ByteAppender, New})() As t
				Try
					If _ba.Length > _lastCommapos + 1 Then
						Dim buff() As Byte = _ba.GetBuffendAt(_lastCommapos + 1)
						Dim ba As t = Activator.CreateInstance(Of t)()
						ba.Append(buff)
						Return ba
					Else
						Return Nothing
					End If

				Catch ex As Exception
					Return Nothing
				End Try
			End Function

			''' <summary>
			''' Codes 6 to 10 are the ones written by the Upgrader builders and by
			''' BuildClientReadyReply when isupgrader is True.
			''' </summary>
			Public ReadOnly Property IsUpgraderFiles As Boolean
				Get
					Dim isupg As Boolean = (MsgType >= 6 AndAlso MsgType <= 10)
					Return isupg
				End Get
			End Property

			Public Overrides Function ToString() As String
				Dim st As String = MsgType.ToString()
				Dim a As Integer = Math.Max(_lastCommapos + 1, _ba.Length)
				st &= " " & _ba.GetStringAt(1, a - 1)
				If _ba.Length > a Then
					st &= " extra Data " & _ba.GetCPlusPlusStringAt(a, _ba.Length - a)
				End If
				Return st
			End Function

			Public ReadOnly Property FilesizeLong As Long
				Get
					' An empty or non-numeric field gives 0 instead of throwing.
					If IsNumeric(Filesize) Then
						Return CLng(Filesize)
					Else
						Return 0
					End If
				End Get
			End Property
			Public Function ByteCheckOk(bcc As Integer) As Boolean
				' A checksum field that is empty or not a number always fails. Compare it with
				' GetByteCheck or GetCheckBytes computed over the received bytes.
				If IsNumeric(ByteCheck) Then
					Return CInt(ByteCheck) = bcc
				Else
					Return False
				End If
			End Function
		End Class

	End Class


End Namespace
