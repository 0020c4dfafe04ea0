Imports CR.Bytes
Imports DORMERIX

Namespace Encryption
Public Class FancyCrypt

    Const MAXTARGETBYTES As Integer = 150
    Public Const MAXENCRYPTEDBYTES As Integer = 356
    ''' <summary>
    ''' Substitution table loaded once from DorbezoCrypt.get256Bytes and shared by all calls.
    ''' lDecryptBytes inverts it with Array.IndexOf, which returns the first match, so the table
    ''' must stay the same between encryption and decryption and its values must be distinct.
    ''' </summary>
    Protected Shared _encbytes As Byte()
    Private Shared _rgb As RandBytegetter

    Public Shared Function EncryptStringToBytes(str As String, Optional encryptionkey As String = "") As Byte()
        ' single buff encrypt byte

        Dim retstr2 = System.Text.Encoding.ASCII.GetBytes(str)
        Return EncryptBytes(retstr2, encryptionkey)

    End Function

    ''' <summary>
    ''' Encrypt bytes, but best is to have bytes with a max of 150 bytes. we return 356 encrypted bytes
    ''' if longer it will be encrypted in parts of 150 
    ''' </summary>
    ''' <param name="buff">The bytes to  encrypt</param>
    ''' <param name="encryptionkey">never forget your key</param>
    ''' <returns>The cyphered bytes</returns>
    Public Shared Function EncryptBytes(buff As Byte(), Optional encryptionkey As String = "") As Byte()
        ' Input of 150 bytes or fewer, including an empty array, becomes one 356-byte block with
        ' block counter 0.
        If buff.Length <= MAXTARGETBYTES Then
            Return lEncryptBytes(buff, encryptionkey)
        End If
        ' longer then 150 bytes
        Dim blockwork As ByteAppender
        Dim retapp = New ByteAppender
        Dim len As Integer
        Dim workbuff As Byte()
        Dim insertcnt As Integer
        blockwork = New ByteAppender(buff)
        ' Index of the last slice: 400 bytes gives Ceiling(2.67) - 1 = 2, so pos takes 0, 150 and
        ' 300, the last slice holds 100 bytes and the result is 3 * 356 = 1068 bytes.
        Dim MaxCNT As Integer = CInt(Math.Ceiling(buff.Length / MAXTARGETBYTES) - 1)
        For pos = 0 To MaxCNT * MAXTARGETBYTES Step MAXTARGETBYTES
            len = Math.Min(buff.Length - pos, MAXTARGETBYTES)
            workbuff = blockwork.GetBuffAt(pos, len)
            ' The block number is mixed into the stored length, so DecryptBytes must read the
            ' blocks in the same order with the same numbering.
            workbuff = lEncryptBytes(workbuff, encryptionkey, insertcnt)
            insertcnt += 1
            retapp.Append(workbuff)

        Next
        Return retapp.Buff
    End Function
    Public Shared Function DecryptAsString(buff As Byte(), Optional encryptionkey As String = "") As String
        If buff IsNot Nothing Then
            buff = DecryptBytes(buff, encryptionkey)
            Return System.Text.Encoding.ASCII.GetString(buff)
        End If
        Return ""

    End Function
    Public Shared Function DecryptBytes(buff As Byte(), Optional encryptionkey As String = "") As Byte()
        If buff Is Nothing Then
            Return {}
        End If
        ' A buffer of at most one block uses counter 0, matching the single-block path of
        ' EncryptBytes.
        If buff.Length <= MAXENCRYPTEDBYTES Then
            Return lDecryptBytes(buff, encryptionkey)
        End If
        ' longer like 2 parts!! 2*150  (encrypted de-> 2* 356
        Dim blockwork As ByteAppender
        Dim retapp = New ByteAppender
        Dim len As Integer
        Dim workbuff As Byte()
        Dim insertcnt As Integer
        blockwork = New ByteAppender(buff)
        ' Same slicing as EncryptBytes but in 356-byte steps; a trailing slice too short to reach
        ' the key's marker positions comes back as an empty array.
        Dim MaxCNT As Integer = CInt(Math.Ceiling(buff.Length / MAXENCRYPTEDBYTES) - 1)
        For pos = 0 To MaxCNT * MAXENCRYPTEDBYTES Step MAXENCRYPTEDBYTES
            len = Math.Min(buff.Length - pos, MAXENCRYPTEDBYTES)
            workbuff = blockwork.GetBuffAt(pos, len)
            workbuff = lDecryptBytes(workbuff, encryptionkey, insertcnt)
            insertcnt += 1
            retapp.Append(workbuff)

        Next
        Return retapp.Buff

    End Function

    ''' <summary>
    ''' Starts from 356 random bytes and overwrites chosen positions with substituted plaintext and
    ''' one with the length. Data positions come from _encbytes, so they are below 256, while
    ''' LengthStringPos (256 to 305) and RandomizeBytePos (306 to 355) lie above and are never
    ''' overwritten.
    ''' </summary>
    Private Shared Function lEncryptBytes(buff As Byte(), Optional encryptionkey As String = "", Optional counter As Integer = 0) As Byte()
        Dim ii As Integer
        Dim jj As Integer

        If _rgb Is Nothing Then
            _rgb = New RandBytegetter
            _rgb.ResetRand = 5
        End If
        Dim enckey = New EncKeyData(encryptionkey)

        Dim retbytes = _rgb.GetRandBytes(MAXENCRYPTEDBYTES)

        If _encbytes Is Nothing Then
            _encbytes = DorbezoCrypt.get256Bytes()
        End If

        ' The random byte already at RandomizeBytePos becomes this block's offset; it stays in the
        ' output so lDecryptBytes can read it back.
        Dim randompos As Integer = retbytes(enckey.RandomizeBytePos)
        ' Byte ii goes to position _encbytes((ii + EncStartPos + randompos) mod 256) with value
        ' _encbytes((byte + randompos) mod 256); with EncStartPos 253, randompos 10 and ii 0 the
        ' position is _encbytes(7).
        For ii = 0 To buff.Length - 1
            ' store strin value found
            jj = buff(ii)
            ' find encrykey pos
            Dim idx = GetAddByte(ii, enckey.EncStartPos + randompos)
            ' translate idx to encryptidx 
            idx = _encbytes(idx)
            ' set new value for encrytcoding to 
            retbytes(idx) = _encbytes(GetAddByte(jj, randompos))
        Next
        '1 byte size length
        ' store string length
        jj = GetAddByte(buff.Length + counter, randompos)
        ' Stores (length + counter + randompos) mod 256; lDecryptBytes removes counter and then
        ' randompos.
        retbytes(enckey.LengthStringPos) = jj
        Return retbytes
    End Function

    ''' <summary>
    ''' Addition with wraparound: 250 plus 10 gives 4.
    ''' </summary>
    Private Shared Function GetAddByte(ByVal i As Integer, rb As Integer) As Byte
        Dim ret As Integer = (i + rb) Mod 256
        Return CByte(ret)
    End Function
    ''' <summary>
    ''' Inverse of GetAddByte: subtracts rb modulo 256, adding 256 when the difference is negative,
    ''' so 4 minus 10 gives 250.
    ''' </summary>
    Private Shared Function GetreversBT(btfound As Byte, rb As Integer) As Byte
        If CInt(btfound - rb) < 0 Then
            btfound = (256 + (btfound - rb))
        Else
            If CInt(btfound - rb) = 0 Then
                btfound = 0
            Else
                btfound = (btfound - rb) Mod 256
            End If

        End If
        Return btfound
    End Function
    Public Shared Function lDecryptBytes(buff As Byte(), Optional encryptionkey As String = "", Optional counter As Integer = 0) As Byte()
        Dim ii As Integer
        Dim enckey = New EncKeyData(encryptionkey)
        If _encbytes Is Nothing Then
            _encbytes = DorbezoCrypt.get256Bytes()
        End If
        If buff.Length <= enckey.LengthStringPos Then
            Return {}
        End If
        If buff.Length <= enckey.RandomizeBytePos Then
            Return {}
        End If

        Dim idx As Integer
        Dim rbtencryptkey As Integer = buff(enckey.RandomizeBytePos)
        ' Visual Basic Mod keeps the dividend's sign, so the added 256 folds a negative value
        ' back: stored 3 with counter 5 gives -2, then 254.
        idx = GetreversBT(CByte(((buff(enckey.LengthStringPos) - counter) Mod 256 + 256) Mod 256), rbtencryptkey)

        Dim ar(idx - 1) As Byte
        ' The For bound is evaluated once, so reusing idx inside the loop as a position does not
        ' change how many bytes are read.
        For ii = 0 To idx - 1
            'read from strin value found into number
            idx = GetAddByte(ii, enckey.EncStartPos + rbtencryptkey)
            idx = _encbytes(idx)
            Dim jj = buff(idx)
            ' IndexOf finds where the stored byte sits in _encbytes, undoing the value
            ' substitution; GetreversBT then removes the offset.
            Dim jjidx = CByte(Array.IndexOf(_encbytes, jj))
            jjidx = GetreversBT(jjidx, rbtencryptkey)
            ar(ii) = jjidx
        Next
        Return ar
    End Function

    Private Class EncKeyData
        Private _encryptionkey As String
        Friend EncStartPos As Integer

        Public Sub New(encryptionkey As String)
            _encryptionkey = encryptionkey

            If _encryptionkey <> "" Then
                Dim pos As Integer
                Dim startpos As Integer
                For pos = 1 To Len(_encryptionkey)
                    ' XOR of the character codes, so "AB" gives 65 Xor 66 = 3, and reordering the
                    ' characters gives the same value.
                    startpos = startpos Xor Asc(Mid(_encryptionkey, pos, 1))

                Next
                EncStartPos = startpos
            Else
                EncStartPos = 253
            End If
        End Sub

        Public ReadOnly Property LengthStringPos As Integer
            Get
                If _encryptionkey <> "" Then
                    ' Last character code Mod 50, placed after the first 256 bytes: "B" (66) gives
                    ' 272.
                    Return Asc(_encryptionkey.Chars(_encryptionkey.Length - 1)) Mod 50 + 256
                End If
                Return 270
            End Get
        End Property

        Public ReadOnly Property RandomizeBytePos As Integer
            Get
                If _encryptionkey <> "" Then
                    ' Range 306 to 355, inside a 356-byte block; "AB" gives 3 Mod 50 + 306 = 309.
                    Return EncStartPos Mod 50 + 50 + 256
                End If
                Return EncStartPos Mod 50 + 50 + 256
            End Get
        End Property
    End Class
    Friend Class RandBytegetter
        Private _randBytes As Byte()
        Private _counter As Long
        Private _rnd As Random = New Random()
        Friend Property ResetRand As Integer = 50
        Friend Overridable Function GetRandBytes(Optional bytecount As Integer = 256) As Byte()
            Dim retar(bytecount - 1) As Byte
            For ii = 0 To bytecount - 1
                ' Next's upper bound is exclusive, so values span 0 to 255.
                retar(ii) = _rnd.Next(0, 256)
            Next
            Return retar
        End Function
    End Class
End Class
End Namespace
