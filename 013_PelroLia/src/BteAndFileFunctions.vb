' Compares two files byte by byte and computes a simple additive checksum of a file or of an
' in-memory buffer. Filediffs holds the two paths and receives the results. GetResults passes the
' instance to Comparetwofiles, which fills in the mismatch text, both sizes and both checksums.
' GetCheckBytes and BaWITHBCC.GetByteCheck use the same running sum modulo 100000, so a file and a
' buffer holding the same bytes give the same value.
Imports System.IO
Imports DORMERIX.Objects
Public Class BaWITHBCC
	Inherits CR.Bytes.ByteAppender

	''' <summary>
	''' Adds each byte of the inherited buffer to a running total and reduces it modulo 100000 after
	''' every byte, so the result stays in 0 to 99999; an empty buffer gives 0.
	''' </summary>
	Public Function GetByteCheck() As Integer
		Dim bcheck As Integer
		For Each bt As Byte In _buff
			bcheck += bt
			' Reducing on every step keeps the Integer small. For example, a running total of
			' 99990 plus a byte of 20 gives 100010, which is stored as 10.
			bcheck = bcheck Mod 100000
		Next

		Return bcheck
	End Function

End Class

Public Class BteAndFileFunctions

	Public Class Filediffs
		Inherits ValidityObject
		''' <summary>
		''' Each setter stores the value and then reports the property name to the ValidityObject
		''' base through OnValueChanged.
		''' </summary>
		Public Property ErrorCompare As String
			Get
				Return _ErrorCompare
			End Get
			Set(ByVal value As String)
				_ErrorCompare = value
				OnValueChanged("ErrorCompare")
			End Set
		End Property
		Private _ErrorCompare As String

		Public Property FileSizeone As Integer
			Get
				Return _FileSizeone
			End Get
			Set(ByVal value As Integer)
				_FileSizeone = value
				OnValueChanged("FileSizeone")
			End Set
		End Property
		Private _FileSizeone As Integer
		Public Property FileSizeTwo As Integer
			Get
				Return _FileSizeTwo
			End Get
			Set(ByVal value As Integer)
				_FileSizeTwo = value
				OnValueChanged("FileSizeTwo")
			End Set
		End Property
		Private _FileSizeTwo As Integer

		Public Property checkbyts1 As Long
			Get
				Return _checkbyts1
			End Get
			Set(ByVal value As Long)
				_checkbyts1 = value
				OnValueChanged("checkbyts1")
			End Set
		End Property
		Private _checkbyts1 As Long

		Public Property checkbyts2 As Long
			Get
				Return _checkbyts2
			End Get
			Set(ByVal value As Long)
				_checkbyts2 = value
				OnValueChanged("checkbyts2")
			End Set
		End Property
		Private _checkbyts2 As Long
		Public Sub New()
		End Sub
		''' <summary>
		''' Only stores the paths; no file is read until GetResults or Comparetwofiles runs.
		''' </summary>
		Public Sub New(fileName1 As String, fileName2 As String)
			Me.FileName1 = fileName1
			Me.FileName2 = fileName2
		End Sub
		Public Property FileName1 As String
			Get
				Return _FileName1
			End Get
			Set(ByVal value As String)
				_FileName1 = value
				OnValueChanged("FileName1")
			End Set
		End Property
		Private _FileName1 As String

		Public Property FileName2 As String
			Get
				Return _FileName2
			End Get
			Set(ByVal value As String)
				_FileName2 = value
				OnValueChanged("FileName2")
			End Set
		End Property
		Private _FileName2 As String

		''' <summary>
		''' Built fresh on every read, so it reflects the file's current length on disk; Nothing
		''' when FileName1 does not exist, and fiother does the same for FileName2.
		''' </summary>
		Public Overloads ReadOnly Property fi As FileInfo
			Get
				Dim _fi As FileInfo
				If File.Exists(FileName1) Then
					_fi = New FileInfo(FileName1)
				Else
					_fi = Nothing
				End If

				Return _fi
			End Get
		End Property
		Public Overloads ReadOnly Property fiother As FileInfo
			Get
				Dim _fi As FileInfo
				If File.Exists(FileName2) Then
					_fi = New FileInfo(FileName2)
				Else
					_fi = Nothing
				End If

				Return _fi
			End Get
		End Property

		''' <summary>
		''' Fills this instance in place; the returned reference is this same object and is ignored.
		''' </summary>
		Public Sub GetResults()
			Comparetwofiles(Me)
		End Sub
	End Class

	''' <summary>
	''' Opens the file for shared reading and walks it one byte at a time, using the same sum modulo
	''' 100000 as GetByteCheck; the reader's Using also closes the stream.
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
	''' Both files must exist, because fi and fiother return Nothing for a missing path and FullName
	''' is read on them right away.
	''' </summary>
	Public Shared Function Comparetwofiles(fd As Filediffs) As Filediffs
		Dim _fd = fd
		Dim fs As New FileStream(fd.fi.FullName, FileMode.Open, FileAccess.Read, FileShare.Read)
		Dim bt1 As Byte
		Dim f2 As New FileStream(_fd.fiother.FullName, FileMode.Open, FileAccess.Read, FileShare.Read)
		Dim bt2 As Byte
		Dim index As Integer = 0
		Dim errorcount As Integer
		Using br1 As New BinaryReader(fs)
			Using br2 As New BinaryReader(f2)

				' Walks both files in lockstep and stops at the end of the shorter one, so bytes
				' past that point are never compared; only the size fields show a length
				' difference.
				While br1.BaseStream.Position < br1.BaseStream.Length AndAlso br2.BaseStream.Position < br2.BaseStream.Length
					bt1 = br1.ReadByte()
					bt2 = br2.ReadByte()
					If bt1 <> bt2 Then

						errorcount += 1
						fd.ErrorCompare += " error at " & index & " bt1 " & bt1 & " bt2 " & bt2 & vbCrLf
						' Stops once a 21st mismatch has been recorded, so ErrorCompare gains at
						' most 21 lines, each with the zero-based offset and both byte values.
						If errorcount > 20 Then
							Exit While
						End If
					End If

					index += 1
				End While
			End Using

		End Using

		fd.FileSizeone = _fd.fi.Length
		fd.FileSizeTwo = _fd.fiother.Length
		' The checksums reopen each file after the comparison readers have been closed.
		fd.checkbyts1 = GetCheckBytes(_fd.fi)
		fd.checkbyts2 = GetCheckBytes(_fd.fiother)
		_fd = Nothing
		Return fd

	End Function
End Class
