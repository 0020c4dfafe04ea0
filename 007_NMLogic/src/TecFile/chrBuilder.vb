' Keeps one shared two-way table between 254 characters and the integers 0 to 253. The private
' constructor fills the array _arr and then a Dictionary mapping each character back to its index,
' and Inst hands out the single instance, creating it on first use. AscVal turns a character into
' its index, while GetChar and GetByte turn an integer back into a table entry, wrapping large
' values with Mod 254 and treating negative values down to -254 as offsets from the end.
Namespace TecFile
Friend Class chrBuilder
    ''' <summary>
    ''' Created lazily by Inst; every caller then shares the same table.
    ''' </summary>
    Private Shared _inst As chrBuilder
    ''' <summary>
    ''' Reverse lookup from a table character to its position in _arr, filled by LoadEncryptChars.
    ''' </summary>
    Private _dict As Dictionary(Of Char, Integer)
    Private Sub New()
        ' The dictionary must exist before LoadEncryptChars runs, because that method adds to it;
        ' _arr is already allocated here since field initializers run before the constructor body,
        ' even though its declaration comes later.
        _dict = New Dictionary(Of Char, Integer)()
        LoadEncryptChars()
    End Sub
    Public Shared ReadOnly Property Inst() As chrBuilder
        Get
            If _inst Is Nothing Then
                _inst = New chrBuilder()
            End If
            Return _inst
        End Get
    End Property

    ''' <summary>
    ''' Upper bound 253 gives 254 slots, indexes 0 to 253; the Mod 254 and 254 + intval arithmetic
    ''' below depends on this size.
    ''' </summary>
    Private _arr(253) As Char

    ''' <summary>
    ''' Public, yet already run by the constructor; a second call finds every character already in
    ''' _dict and so shows 254 message boxes without changing the table.
    ''' </summary>
    Public Sub LoadEncryptChars()
        ' Indexes 0 to 127 hold Chr of the same number, so for these the character code equals its
        ' index.
        _arr(0) = Chr(0)
        _arr(1) = Chr(1)
        _arr(2) = Chr(2)
        _arr(3) = Chr(3)
        _arr(4) = Chr(4)
        _arr(5) = Chr(5)
        _arr(6) = Chr(6)
        _arr(7) = Chr(7)
        _arr(8) = Chr(8)
        _arr(9) = Chr(9)
        _arr(10) = Chr(10)
        _arr(11) = Chr(11)
        _arr(12) = Chr(12)
        _arr(13) = Chr(13)
        _arr(14) = Chr(14)
        _arr(15) = Chr(15)
        _arr(16) = Chr(16)
        _arr(17) = Chr(17)
        _arr(18) = Chr(18)
        _arr(19) = Chr(19)
        _arr(20) = Chr(20)
        _arr(21) = Chr(21)
        _arr(22) = Chr(22)
        _arr(23) = Chr(23)
        _arr(24) = Chr(24)
        _arr(25) = Chr(25)
        _arr(26) = Chr(26)
        _arr(27) = Chr(27)
        _arr(28) = Chr(28)
        _arr(29) = Chr(29)
        _arr(30) = Chr(30)
        _arr(31) = Chr(31)
        _arr(32) = Chr(32)
        _arr(33) = Chr(33)
        _arr(34) = Chr(34)
        _arr(35) = Chr(35)
        _arr(36) = Chr(36)
        _arr(37) = Chr(37)
        _arr(38) = Chr(38)
        _arr(39) = Chr(39)
        _arr(40) = Chr(40)
        _arr(41) = Chr(41)
        _arr(42) = Chr(42)
        _arr(43) = Chr(43)
        _arr(44) = Chr(44)
        _arr(45) = Chr(45)
        _arr(46) = Chr(46)
        _arr(47) = Chr(47)
        _arr(48) = Chr(48)
        _arr(49) = Chr(49)
        _arr(50) = Chr(50)
        _arr(51) = Chr(51)
        _arr(52) = Chr(52)
        _arr(53) = Chr(53)
        _arr(54) = Chr(54)
        _arr(55) = Chr(55)
        _arr(56) = Chr(56)
        _arr(57) = Chr(57)
        _arr(58) = Chr(58)
        _arr(59) = Chr(59)
        _arr(60) = Chr(60)
        _arr(61) = Chr(61)
        _arr(62) = Chr(62)
        _arr(63) = Chr(63)
        _arr(64) = Chr(64)
        _arr(65) = Chr(65)
        _arr(66) = Chr(66)
        _arr(67) = Chr(67)
        _arr(68) = Chr(68)
        _arr(69) = Chr(69)
        _arr(70) = Chr(70)
        _arr(71) = Chr(71)
        _arr(72) = Chr(72)
        _arr(73) = Chr(73)
        _arr(74) = Chr(74)
        _arr(75) = Chr(75)
        _arr(76) = Chr(76)
        _arr(77) = Chr(77)
        _arr(78) = Chr(78)
        _arr(79) = Chr(79)
        _arr(80) = Chr(80)
        _arr(81) = Chr(81)
        _arr(82) = Chr(82)
        _arr(83) = Chr(83)
        _arr(84) = Chr(84)
        _arr(85) = Chr(85)
        _arr(86) = Chr(86)
        _arr(87) = Chr(87)
        _arr(88) = Chr(88)
        _arr(89) = Chr(89)
        _arr(90) = Chr(90)
        _arr(91) = Chr(91)
        _arr(92) = Chr(92)
        _arr(93) = Chr(93)
        _arr(94) = Chr(94)
        _arr(95) = Chr(95)
        _arr(96) = Chr(96)
        _arr(97) = Chr(97)
        _arr(98) = Chr(98)
        _arr(99) = Chr(99)
        _arr(100) = Chr(100)
        _arr(101) = Chr(101)
        _arr(102) = Chr(102)
        _arr(103) = Chr(103)
        _arr(104) = Chr(104)
        _arr(105) = Chr(105)
        _arr(106) = Chr(106)
        _arr(107) = Chr(107)
        _arr(108) = Chr(108)
        _arr(109) = Chr(109)
        _arr(110) = Chr(110)
        _arr(111) = Chr(111)
        _arr(112) = Chr(112)
        _arr(113) = Chr(113)
        _arr(114) = Chr(114)
        _arr(115) = Chr(115)
        _arr(116) = Chr(116)
        _arr(117) = Chr(117)
        _arr(118) = Chr(118)
        _arr(119) = Chr(119)
        _arr(120) = Chr(120)
        _arr(121) = Chr(121)
        _arr(122) = Chr(122)
        _arr(123) = Chr(123)
        _arr(124) = Chr(124)
        _arr(125) = Chr(125)
        _arr(126) = Chr(126)
        _arr(127) = Chr(127)
        ' From 128 on the entries are given as explicit code points through ChrW, so the code no
        ' longer tracks the index directly; from index 158 to 253 it is the index plus 2, for
        ' example 158 holds &HA0 (160) and 253 holds &HFF (255).
        _arr(128) = ChrW(&H20AC)
        _arr(129) = ChrW(&H81)
        _arr(130) = ChrW(&H201A)
        _arr(131) = ChrW(&H192)
        _arr(132) = ChrW(&H201E)
        _arr(133) = ChrW(&H2026)
        _arr(134) = ChrW(&H2020)
        _arr(135) = ChrW(&H2021)
        _arr(136) = ChrW(&H2C6)
        _arr(137) = ChrW(&H2030)
        _arr(138) = ChrW(&H160)
        _arr(139) = ChrW(&H2039)
        _arr(140) = ChrW(&H152)
        _arr(141) = ChrW(&H8D)
        _arr(142) = ChrW(&H17D)
        _arr(143) = ChrW(&H8F)
        _arr(144) = ChrW(&H90)
        _arr(145) = ChrW(&H2018)
        _arr(146) = ChrW(&H2019)
        _arr(147) = ChrW(&H2022)
        _arr(148) = ChrW(&H2013)
        _arr(149) = ChrW(&H2014)
        _arr(150) = ChrW(&H2DC)
        _arr(151) = ChrW(&H2122)
        _arr(152) = ChrW(&H161)
        _arr(153) = ChrW(&H203A)
        _arr(154) = ChrW(&H153)
        _arr(155) = ChrW(&H9D)
        _arr(156) = ChrW(&H17E)
        _arr(157) = ChrW(&H178)
        _arr(158) = ChrW(&HA0)
        _arr(159) = ChrW(&HA1)
        _arr(160) = ChrW(&HA2)
        _arr(161) = ChrW(&HA3)
        _arr(162) = ChrW(&HA4)
        _arr(163) = ChrW(&HA5)
        _arr(164) = ChrW(&HA6)
        _arr(165) = ChrW(&HA7)
        _arr(166) = ChrW(&HA8)
        _arr(167) = ChrW(&HA9)
        _arr(168) = ChrW(&HAA)
        _arr(169) = ChrW(&HAB)
        _arr(170) = ChrW(&HAC)
        _arr(171) = ChrW(&HAD)
        _arr(172) = ChrW(&HAE)
        _arr(173) = ChrW(&HAF)
        _arr(174) = ChrW(&HB0)
        _arr(175) = ChrW(&HB1)
        _arr(176) = ChrW(&HB2)
        _arr(177) = ChrW(&HB3)
        _arr(178) = ChrW(&HB4)
        _arr(179) = ChrW(&HB5)
        _arr(180) = ChrW(&HB6)
        _arr(181) = ChrW(&HB7)
        _arr(182) = ChrW(&HB8)
        _arr(183) = ChrW(&HB9)
        _arr(184) = ChrW(&HBA)
        _arr(185) = ChrW(&HBB)
        _arr(186) = ChrW(&HBC)
        _arr(187) = ChrW(&HBD)
        _arr(188) = ChrW(&HBE)
        _arr(189) = ChrW(&HBF)
        _arr(190) = ChrW(&HC0)
        _arr(191) = ChrW(&HC1)
        _arr(192) = ChrW(&HC2)
        _arr(193) = ChrW(&HC3)
        _arr(194) = ChrW(&HC4)
        _arr(195) = ChrW(&HC5)
        _arr(196) = ChrW(&HC6)
        _arr(197) = ChrW(&HC7)
        _arr(198) = ChrW(&HC8)
        _arr(199) = ChrW(&HC9)
        _arr(200) = ChrW(&HCA)
        _arr(201) = ChrW(&HCB)
        _arr(202) = ChrW(&HCC)
        _arr(203) = ChrW(&HCD)
        _arr(204) = ChrW(&HCE)
        _arr(205) = ChrW(&HCF)
        _arr(206) = ChrW(&HD0)
        _arr(207) = ChrW(&HD1)
        _arr(208) = ChrW(&HD2)
        _arr(209) = ChrW(&HD3)
        _arr(210) = ChrW(&HD4)
        _arr(211) = ChrW(&HD5)
        _arr(212) = ChrW(&HD6)
        _arr(213) = ChrW(&HD7)
        _arr(214) = ChrW(&HD8)
        _arr(215) = ChrW(&HD9)
        _arr(216) = ChrW(&HDA)
        _arr(217) = ChrW(&HDB)
        _arr(218) = ChrW(&HDC)
        _arr(219) = ChrW(&HDD)
        _arr(220) = ChrW(&HDE)
        _arr(221) = ChrW(&HDF)
        _arr(222) = ChrW(&HE0)
        _arr(223) = ChrW(&HE1)
        _arr(224) = ChrW(&HE2)
        _arr(225) = ChrW(&HE3)
        _arr(226) = ChrW(&HE4)
        _arr(227) = ChrW(&HE5)
        _arr(228) = ChrW(&HE6)
        _arr(229) = ChrW(&HE7)
        _arr(230) = ChrW(&HE8)
        _arr(231) = ChrW(&HE9)
        _arr(232) = ChrW(&HEA)
        _arr(233) = ChrW(&HEB)
        _arr(234) = ChrW(&HEC)
        _arr(235) = ChrW(&HED)
        _arr(236) = ChrW(&HEE)
        _arr(237) = ChrW(&HEF)
        _arr(238) = ChrW(&HF0)
        _arr(239) = ChrW(&HF1)
        _arr(240) = ChrW(&HF2)
        _arr(241) = ChrW(&HF3)
        _arr(242) = ChrW(&HF4)
        _arr(243) = ChrW(&HF5)
        _arr(244) = ChrW(&HF6)
        _arr(245) = ChrW(&HF7)
        _arr(246) = ChrW(&HF8)
        _arr(247) = ChrW(&HF9)
        _arr(248) = ChrW(&HFA)
        _arr(249) = ChrW(&HFB)
        _arr(250) = ChrW(&HFC)
        _arr(251) = ChrW(&HFD)
        _arr(252) = ChrW(&HFE)
        _arr(253) = ChrW(&HFF)


        ' Builds the reverse map; if a character appeared twice, only its first index would be
        ' kept and the later index is shown in a message box instead of raising an exception.
        For i As Integer = 0 To 253
            If Not _dict.ContainsKey(_arr(i)) Then
                _dict.Add(_arr(i), i)
            Else
                MsgBox(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the position of chr in the table, and 0 to 253 always fits a Byte; a character not
    ''' in the table makes the Dictionary indexer throw KeyNotFoundException.
    ''' </summary>
    Friend Function AscVal(ByVal chr As Char) As Byte
        Dim bt As Byte
        bt = _dict(chr)
        Return bt
    End Function
    ''' <summary>
    ''' Maps an integer onto the table: non-negative values wrap, so 300 Mod 254 = 46 gives
    ''' _arr(46), while negative values count back from the end, so -1 gives _arr(253) and -254
    ''' gives _arr(0); anything below -254 falls outside the array.
    ''' </summary>
    Friend Function GetChar(ByVal intval As Integer) As Char
        Dim chr As Char
        If intval < 0 Then
            chr = _arr(254 + intval)
        Else
            chr = _arr(intval Mod 254)
        End If
        Return chr
    End Function
    ''' <summary>
    ''' Picks the entry the same way as GetChar but returns Asc of that character, so the result is
    ''' its code in the current ANSI code page rather than the index; the two agree for indexes 0 to
    ''' 127.
    ''' </summary>
    Friend Function GetByte(ByVal intval As Integer) As Byte
        Dim chr As Byte
        If intval < 0 Then
            chr = Asc(_arr(254 + intval))
        Else
            chr = Asc(_arr(intval Mod 254))
        End If
        Return chr
    End Function

End Class
End Namespace
