Imports System.Text
Imports DORMERIX

Namespace Encryption
Public Class MarCrypt

    ''' <summary>
    ''' Buffer index that holds the length of the encrypted text. EncryptAsByte skips it when
    ''' placing characters and DecryptasString skips it when reading them back, so both walk the
    ''' same remaining positions.
    ''' </summary>
    Private Shared LENPOS As Byte = 192I
    Private Shared _sbuff As Byte()

    ''' <summary>
    ''' Returns the same 256 values in a new array on every call. EncryptAsByte and DecryptasString
    ''' walk these values in order as buffer positions, so changing or reordering any value makes
    ''' buffers encrypted earlier unreadable.
    ''' </summary>
    Public Shared Function getRand256Bytes() As Byte()
        Dim buff(255) As Byte

        buff(0) = 36
        buff(1) = 20
        buff(2) = 245
        buff(3) = 71
        buff(4) = 117
        buff(5) = 202
        buff(6) = 212
        buff(7) = 155
        buff(8) = 169
        buff(9) = 30
        buff(10) = 127
        buff(11) = 98
        buff(12) = 164
        buff(13) = 106
        buff(14) = 147
        buff(15) = 69
        buff(16) = 247
        buff(17) = 165
        buff(18) = 3
        buff(19) = 122
        buff(20) = 10
        buff(21) = 237
        buff(22) = 0
        buff(23) = 51
        buff(24) = 186
        buff(25) = 195
        buff(26) = 75
        buff(27) = 163
        buff(28) = 214
        buff(29) = 190
        buff(30) = 157
        buff(31) = 78
        buff(32) = 84
        buff(33) = 150
        buff(34) = 136
        buff(35) = 22
        buff(36) = 254
        buff(37) = 166
        buff(38) = 74
        buff(39) = 76
        buff(40) = 233
        buff(41) = 199
        buff(42) = 53
        buff(43) = 1
        buff(44) = 196
        buff(45) = 14
        buff(46) = 229
        buff(47) = 17
        buff(48) = 234
        buff(49) = 90
        buff(50) = 151
        buff(51) = 191
        buff(52) = 198
        buff(53) = 239
        buff(54) = 152
        buff(55) = 148
        buff(56) = 101
        buff(57) = 246
        buff(58) = 135
        buff(59) = 86
        buff(60) = 100
        buff(61) = 4
        buff(62) = 217
        buff(63) = 181
        buff(64) = 230
        buff(65) = 42
        buff(66) = 13
        buff(67) = 133
        buff(68) = 194
        buff(69) = 187
        buff(70) = 189
        buff(71) = 44
        buff(72) = 173
        buff(73) = 179
        buff(74) = 244
        buff(75) = 223
        buff(76) = 255
        buff(77) = 142
        buff(78) = 38
        buff(79) = 114
        buff(80) = 124
        buff(81) = 73
        buff(82) = 184
        buff(83) = 131
        buff(84) = 209
        buff(85) = 61
        buff(86) = 93
        buff(87) = 183
        buff(88) = 128
        buff(89) = 177
        buff(90) = 149
        buff(91) = 172
        buff(92) = 220
        buff(93) = 67
        buff(94) = 103
        buff(95) = 66
        buff(96) = 2
        buff(97) = 200
        buff(98) = 96
        buff(99) = 242
        buff(100) = 92
        buff(101) = 107
        buff(102) = 45
        buff(103) = 60
        buff(104) = 83
        buff(105) = 231
        buff(106) = 159
        buff(107) = 115
        buff(108) = 31
        buff(109) = 77
        buff(110) = 249
        buff(111) = 9
        buff(112) = 188
        buff(113) = 11
        buff(114) = 6
        buff(115) = 81
        buff(116) = 203
        buff(117) = 59
        buff(118) = 153
        buff(119) = 180
        buff(120) = 178
        buff(121) = 7
        buff(122) = 35
        buff(123) = 132
        buff(124) = 238
        buff(125) = 52
        buff(126) = 216
        buff(127) = 240
        buff(128) = 24
        buff(129) = 21
        buff(130) = 58
        buff(131) = 206
        buff(132) = 174
        buff(133) = 129
        buff(134) = 85
        buff(135) = 219
        buff(136) = 160
        buff(137) = 243
        buff(138) = 154
        buff(139) = 79
        buff(140) = 201
        buff(141) = 141
        buff(142) = 99
        buff(143) = 121
        buff(144) = 33
        buff(145) = 87
        buff(146) = 102
        buff(147) = 168
        buff(148) = 18
        buff(149) = 205
        buff(150) = 23
        buff(151) = 105
        buff(152) = 37
        buff(153) = 123
        buff(154) = 62
        buff(155) = 218
        buff(156) = 113
        buff(157) = 32
        buff(158) = 126
        buff(159) = 41
        buff(160) = 95
        buff(161) = 26
        buff(162) = 50
        buff(163) = 248
        buff(164) = 192
        buff(165) = 108
        buff(166) = 48
        buff(167) = 140
        buff(168) = 109
        buff(169) = 94
        buff(170) = 227
        buff(171) = 156
        buff(172) = 112
        buff(173) = 138
        buff(174) = 72
        buff(175) = 253
        buff(176) = 104
        buff(177) = 49
        buff(178) = 137
        buff(179) = 55
        buff(180) = 241
        buff(181) = 193
        buff(182) = 120
        buff(183) = 39
        buff(184) = 228
        buff(185) = 28
        buff(186) = 185
        buff(187) = 125
        buff(188) = 97
        buff(189) = 252
        buff(190) = 56
        buff(191) = 119
        buff(192) = 158
        buff(193) = 88
        buff(194) = 250
        buff(195) = 143
        buff(196) = 211
        buff(197) = 57
        buff(198) = 226
        buff(199) = 5
        buff(200) = 19
        buff(201) = 251
        buff(202) = 89
        buff(203) = 221
        buff(204) = 8
        buff(205) = 27
        buff(206) = 139
        buff(207) = 16
        buff(208) = 68
        buff(209) = 134
        buff(210) = 207
        buff(211) = 29
        buff(212) = 43
        buff(213) = 204
        buff(214) = 161
        buff(215) = 144
        buff(216) = 46
        buff(217) = 91
        buff(218) = 210
        buff(219) = 162
        buff(220) = 25
        buff(221) = 111
        buff(222) = 167
        buff(223) = 222
        buff(224) = 232
        buff(225) = 176
        buff(226) = 146
        buff(227) = 70
        buff(228) = 236
        buff(229) = 208
        buff(230) = 235
        buff(231) = 47
        buff(232) = 215
        buff(233) = 171
        buff(234) = 82
        buff(235) = 63
        buff(236) = 175
        buff(237) = 80
        buff(238) = 225
        buff(239) = 15
        buff(240) = 213
        buff(241) = 197
        buff(242) = 116
        buff(243) = 12
        buff(244) = 182
        buff(245) = 65
        buff(246) = 118
        buff(247) = 145
        buff(248) = 54
        buff(249) = 64
        buff(250) = 34
        buff(251) = 130
        buff(252) = 224
        buff(253) = 40
        buff(254) = 110
        buff(255) = 170

        ' A fresh array is built on each call, so a caller that modifies the result does not
        ' affect later calls.
        Return buff
    End Function

    ''' <summary>
    ''' Fixed table of 256 values, rebuilt into a new array on each call.
    ''' </summary>
    Public Shared Function get256Bytes2() As Byte()

        Dim buff(255) As Byte

        buff(0) = 0
        buff(1) = 142
        buff(2) = 80
        buff(3) = 25
        buff(4) = 69
        buff(5) = 30
        buff(6) = 110
        buff(7) = 26
        buff(8) = 189
        buff(9) = 85
        buff(10) = 255
        buff(11) = 168
        buff(12) = 167
        buff(13) = 9
        buff(14) = 205
        buff(15) = 45
        buff(16) = 94
        buff(17) = 120
        buff(18) = 112
        buff(19) = 251
        buff(20) = 78
        buff(21) = 38
        buff(22) = 118
        buff(23) = 109
        buff(24) = 63
        buff(25) = 157
        buff(26) = 192
        buff(27) = 126
        buff(28) = 83
        buff(29) = 186
        buff(30) = 217
        buff(31) = 92
        buff(32) = 239
        buff(33) = 185
        buff(34) = 70
        buff(35) = 250
        buff(36) = 16
        buff(37) = 90
        buff(38) = 136
        buff(39) = 154
        buff(40) = 169
        buff(41) = 82
        buff(42) = 21
        buff(43) = 114
        buff(44) = 252
        buff(45) = 131
        buff(46) = 233
        buff(47) = 4
        buff(48) = 48
        buff(49) = 2
        buff(50) = 242
        buff(51) = 207
        buff(52) = 176
        buff(53) = 47
        buff(54) = 27
        buff(55) = 32
        buff(56) = 148
        buff(57) = 128
        buff(58) = 237
        buff(59) = 172
        buff(60) = 221
        buff(61) = 116
        buff(62) = 11
        buff(63) = 211
        buff(64) = 234
        buff(65) = 3
        buff(66) = 147
        buff(67) = 158
        buff(68) = 219
        buff(69) = 195
        buff(70) = 236
        buff(71) = 86
        buff(72) = 129
        buff(73) = 208
        buff(74) = 209
        buff(75) = 212
        buff(76) = 43
        buff(77) = 198
        buff(78) = 162
        buff(79) = 203
        buff(80) = 240
        buff(81) = 197
        buff(82) = 57
        buff(83) = 50
        buff(84) = 173
        buff(85) = 105
        buff(86) = 165
        buff(87) = 55
        buff(88) = 210
        buff(89) = 241
        buff(90) = 5
        buff(91) = 44
        buff(92) = 111
        buff(93) = 84
        buff(94) = 243
        buff(95) = 66
        buff(96) = 49
        buff(97) = 202
        buff(98) = 133
        buff(99) = 28
        buff(100) = 107
        buff(101) = 104
        buff(102) = 178
        buff(103) = 81
        buff(104) = 61
        buff(105) = 89
        buff(106) = 46
        buff(107) = 71
        buff(108) = 149
        buff(109) = 144
        buff(110) = 187
        buff(111) = 254
        buff(112) = 125
        buff(113) = 130
        buff(114) = 181
        buff(115) = 137
        buff(116) = 127
        buff(117) = 58
        buff(118) = 145
        buff(119) = 36
        buff(120) = 37
        buff(121) = 196
        buff(122) = 31
        buff(123) = 146
        buff(124) = 177
        buff(125) = 96
        buff(126) = 115
        buff(127) = 59
        buff(128) = 191
        buff(129) = 41
        buff(130) = 1
        buff(131) = 190
        buff(132) = 156
        buff(133) = 34
        buff(134) = 108
        buff(135) = 93
        buff(136) = 7
        buff(137) = 246
        buff(138) = 15
        buff(139) = 188
        buff(140) = 35
        buff(141) = 223
        buff(142) = 206
        buff(143) = 77
        buff(144) = 182
        buff(145) = 214
        buff(146) = 74
        buff(147) = 40
        buff(148) = 54
        buff(149) = 216
        buff(150) = 18
        buff(151) = 20
        buff(152) = 143
        buff(153) = 244
        buff(154) = 14
        buff(155) = 153
        buff(156) = 103
        buff(157) = 51
        buff(158) = 222
        buff(159) = 113
        buff(160) = 99
        buff(161) = 175
        buff(162) = 199
        buff(163) = 56
        buff(164) = 180
        buff(165) = 65
        buff(166) = 163
        buff(167) = 95
        buff(168) = 88
        buff(169) = 121
        buff(170) = 117
        buff(171) = 42
        buff(172) = 194
        buff(173) = 229
        buff(174) = 179
        buff(175) = 166
        buff(176) = 79
        buff(177) = 160
        buff(178) = 215
        buff(179) = 228
        buff(180) = 87
        buff(181) = 68
        buff(182) = 22
        buff(183) = 8
        buff(184) = 119
        buff(185) = 76
        buff(186) = 247
        buff(187) = 204
        buff(188) = 151
        buff(189) = 135
        buff(190) = 164
        buff(191) = 24
        buff(192) = 193
        buff(193) = 224
        buff(194) = 97
        buff(195) = 174
        buff(196) = 33
        buff(197) = 235
        buff(198) = 245
        buff(199) = 29
        buff(200) = 23
        buff(201) = 232
        buff(202) = 155
        buff(203) = 213
        buff(204) = 141
        buff(205) = 226
        buff(206) = 13
        buff(207) = 124
        buff(208) = 98
        buff(209) = 218
        buff(210) = 106
        buff(211) = 227
        buff(212) = 140
        buff(213) = 238
        buff(214) = 72
        buff(215) = 73
        buff(216) = 52
        buff(217) = 231
        buff(218) = 64
        buff(219) = 53
        buff(220) = 75
        buff(221) = 91
        buff(222) = 39
        buff(223) = 138
        buff(224) = 60
        buff(225) = 62
        buff(226) = 159
        buff(227) = 248
        buff(228) = 134
        buff(229) = 200
        buff(230) = 183
        buff(231) = 17
        buff(232) = 220
        buff(233) = 139
        buff(234) = 161
        buff(235) = 225
        buff(236) = 253
        buff(237) = 123
        buff(238) = 67
        buff(239) = 249
        buff(240) = 101
        buff(241) = 150
        buff(242) = 12
        buff(243) = 201
        buff(244) = 19
        buff(245) = 6
        buff(246) = 10
        buff(247) = 102
        buff(248) = 132
        buff(249) = 184
        buff(250) = 100
        buff(251) = 171
        buff(252) = 152
        buff(253) = 122
        buff(254) = 230
        buff(255) = 170

        Return buff

    End Function

    ''' <summary>
    ''' Key handed to AESThenHMAC when no cryptkey is given; Get32bytesfromstr also uses its values
    ''' as the order in which it fills slots. It holds 0 to 31 in ascending order.
    ''' </summary>
    Public Shared Function get32Bytes() As Byte()
        Dim buff(31) As Byte

        ' placeholder key bytes: put the real key here, a permutation of the values 0 to 31
        For ii = 0 To 31
            buff(ii) = ii
        Next

        Return buff
    End Function

    ''' <summary>
    ''' Passed as the second key to every SimpleEncrypt and SimpleDecrypt call, whether or not a
    ''' cryptkey is given; it holds 31 down to 0.
    ''' </summary>
    Public Shared Function get32Bytes2() As Byte()
        Dim buff(31) As Byte

        ' placeholder HMAC key bytes: put the real key here
        For ii = 0 To 31
            buff(ii) = 31 - ii
        Next
        Return buff
    End Function

    ''' <summary>
    ''' Fills len bytes from the shared RandomGenerator.rand; len 0 yields an empty array because
    ''' the upper bound becomes -1.
    ''' </summary>
    Public Shared Function GetBuff(len As Integer) As Byte()
        Dim buff(len - 1) As Byte

        For ii = 0 To buff.Length - 1
            ' Next(0, 256) excludes 256, so each value fits a Byte.
            buff(ii) = RandomGenerator.rand.Next(0, 256)
        Next
        Return buff
    End Function

    ''' <summary>
    ''' UnicodeEncoding defaults to little-endian UTF-16, two bytes per character, and GetBytes adds
    ''' no byte order mark, so the bytes match what convertTostring was given.
    ''' </summary>
    Private Shared Function convertToBytes(str As String) As Byte()
        Dim uni As UnicodeEncoding = New UnicodeEncoding()

        Return uni.GetBytes(str)
    End Function

    ''' <summary>
    ''' Inverse of convertToBytes; a 256-byte buffer becomes 128 characters.
    ''' </summary>
    Private Shared Function convertTostring(buff As Byte()) As String
        Dim uni As UnicodeEncoding = New UnicodeEncoding()

        Return uni.GetString(buff)
    End Function

    Private Shared Function getcheckbuff(str As String) As Byte()
        Return Encoding.ASCII.GetBytes(str)
    End Function

    ''' <summary>
    ''' Reduces a key string to 32 bytes. Each slot index comes from get32Bytes; with its ascending
    ''' values slot ii gets the code of key character ii Mod 32, and once the key runs out the slot
    ''' gets ii. "AB" gives 1, 2, then 2, 3 and so on up to 31; characters past the 32nd are
    ''' ignored.
    ''' </summary>
    Private Shared Function Get32bytesfromstr(str As String) As Byte()
        Dim buff(31) As Byte
        Dim ii As Integer
        Dim arr32 = get32Bytes()
        For Each i In arr32 'values from 0 to 31
            If str.Length > ii Then
                ' Mod 32 keeps each key-derived byte between 0 and 31.
                buff(i) = Asc(str(ii)) Mod 32I
            Else
                buff(i) = ii
            End If
            ii += 1
        Next

        Return buff
    End Function

    ''' <summary>
    ''' Encrypts str to text, then scatters the character codes of that text over a 256-byte buffer
    ''' of random filler in the order given by getRand256Bytes, with the text length at LENPOS. serr
    ''' is handed on to SimpleEncrypt.
    ''' </summary>
    Public Shared Function EncryptAsByte(str As String, ByRef serr As String, Optional cryptkey As String = "") As Byte()
        ' Positions not written below keep these random bytes, so the output differs from call to
        ' call even for the same input.
        Dim buff = GetBuff(256)
        Dim ii = 0
        Dim sEncrypted As String
        ' A non-empty cryptkey is reduced to 32 bytes by Get32bytesfromstr; otherwise get32Bytes
        ' is the key. DecryptasString chooses the same way, so the same cryptkey must be given to
        ' both.
        If cryptkey <> "" Then
            Dim arr = Get32bytesfromstr(cryptkey)
            sEncrypted = AESThenHMAC.SimpleEncrypt(str, arr, get32Bytes2(), serr)
        Else
            sEncrypted = AESThenHMAC.SimpleEncrypt(str, get32Bytes(), get32Bytes2(), serr)
        End If
        For Each i In getRand256Bytes()
            ' No character is written to LENPOS, and ii advances only when a character is stored.
            If i <> LENPOS Then
                If sEncrypted.Length > ii Then
                    ' DecryptasString rebuilds the text with ASCII decoding, so only codes below
                    ' 128 come back unchanged.
                    buff(i) = Asc(sEncrypted(ii))
                Else
                    ' Stops once every character is placed; the remaining positions keep their
                    ' random filler.
                    Exit For
                End If
                ii += 1
            End If
        Next

        ' The length lives in one byte, so an encrypted text longer than 255 characters cannot be
        ' recorded here; assigning a larger Integer to a Byte raises an overflow.
        buff(LENPOS) = sEncrypted.Length
        Return buff
    End Function

    ''' <summary>
    ''' Returns the 256-byte buffer as 128 UTF-16 characters so it can be held in a String;
    ''' DecryptasString(String) turns it back into bytes.
    ''' </summary>
    Public Shared Function EncryptAsString(str As String, ByRef serr As String, Optional cryptkey As String = "") As String
        Dim buff = EncryptAsByte(str, serr, cryptkey)
        ' A filler byte that would make a character a lone UTF-16 surrogate is moved below &H80,
        ' so the text converts back to the same bytes. Stored bytes are ASCII and never match.
        For i = 1 To buff.Length - 1 Step 2
            ' In little-endian UTF-16 each odd index is a character's high byte; And &H7F clears
            ' the top bit, so &HDA becomes &H5A. LENPOS is 192, an even index, so the length byte
            ' is never touched.
            If buff(i) >= &HD8 AndAlso buff(i) <= &HDF Then buff(i) = buff(i) And &H7F
        Next
        Return convertTostring(buff)
    End Function

    ''' <summary>
    ''' Reverses EncryptAsByte: reads the length at LENPOS, gathers that many bytes from the same
    ''' position order, decodes them as ASCII and decrypts with the key chosen the same way as at
    ''' encryption.
    ''' </summary>
    Public Shared Function DecryptasString(buff As Byte(), ByRef serr As String, Optional cryptkey As String = "") As String
        Try
            Dim ii = 0
            Dim apos = buff(LENPOS)
            ' A stored length of 0 gives an empty array, and the loop below copies nothing.
            Dim ar(apos - 1) As Byte
            For Each i In getRand256Bytes()
                ' Stops after apos bytes; LENPOS is skipped without being counted, so the
                ' positions line up with those EncryptAsByte wrote.
                If ii < apos Then
                    If i <> LENPOS Then
                        ar(ii) = buff(i)
                        ii += 1
                    End If
                Else
                    Exit For
                End If
            Next
            ii = 0
            Dim str = System.Text.Encoding.ASCII.GetString(ar)
            Dim dstr As String = ""
            If cryptkey <> "" Then
                Dim arr = Get32bytesfromstr(cryptkey)
                dstr = AESThenHMAC.SimpleDecrypt(str, arr, get32Bytes2(), serr)
            Else
                dstr = AESThenHMAC.SimpleDecrypt(str, get32Bytes(), get32Bytes2(), serr)
            End If
            Return dstr
        Catch ex As Exception
            serr = ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Accepts text from EncryptAsString and converts it back to bytes with the same UTF-16
    ''' encoding before decoding.
    ''' </summary>
    Public Shared Function DecryptasString(str As String, ByRef serr As String, Optional cryptkey As String = "") As String
        Dim buff = convertToBytes(str)
        Return DecryptasString(buff, serr, cryptkey)
    End Function

    Public Class RandomGenerator
        ''' <summary>
        ''' One Random shared across all callers of GetBuff and NextBytes.
        ''' </summary>
        Public Shared rand As Random = New Random()

        Public Shared Sub NextBytes(buff As Byte())
            ' Random.NextBytes fills the whole array in place.
            rand.NextBytes(buff)
        End Sub

        Public Sub seed()
            Dim rd As Integer = rand.Next(0, 127)
        End Sub
    End Class

End Class
End Namespace
