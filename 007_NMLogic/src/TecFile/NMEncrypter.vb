Imports DORMERIX.Interfaces
Imports DORMERIX.Objects
Imports NMLogic.TecFile
Imports NMLogic.WelleRex

Namespace TecFile

    Public Class NMEncryter
        Private _RegKeyEncryptnew As New RegKeyEncryptnew(Me)

        Public ReadOnly Property rkeNew As RegKeyEncryptnew
            Get
                Return _RegKeyEncryptnew
            End Get
        End Property

        Public Class RegKeyEncryptnew

            ''' <summary>
            ''' Each member is the start offset of one segment in the 32-character key, and each
            ''' offset is the previous one plus that segment's length: regNumber 0 (4 chars), Site 4
            ''' (7), compname 11 (6), numberofmonths 17 (4), GracePeriod 21 (4), StartDate 25 (7).
            ''' The last segment ends at 32, which is KeySplitter's BUFFSIZE.
            ''' </summary>
            Public Enum InfoPosition
                regNumber = 0
                Site = regNumber + 4
                compname = Site + 7
                numberofmonths = compname + 6
                GracePeriod = numberofmonths + 4
                StartDate = GracePeriod + 4
            End Enum


            Public _parent As NMEncryter
            ''' <summary>
            ''' Filled once in the constructor and only read afterwards; DecryptedKeyValue searches
            ''' it to turn a key character back into a 0-93 index.
            ''' </summary>
            Private _enqarr() As Byte 'array used to encrypt or decrypt regkey char by char

            ''' <summary>
            ''' Decodes the segments in a fixed order: reg number, site, computer model, months,
            ''' grace period, start date. It stops at the first segment that leaves serr non-empty,
            ''' so retval keeps whatever was decoded up to that point. Exceptions are caught and
            ''' their message goes into serr, so callers must check serr rather than expect a throw.
            ''' </summary>
            Public Function DecryptkeyOnly(str As String, sitename As String, ByRef serr As String, Optional computermodel As String = "") As RegkeyResult
                Dim retval As New RegkeyResult
                Try
                    Dim keyval As Byte
                    ' keyval comes from the first visible character of the full site name. The
                    ' encrypter derives it the same way, so both sides must be given the same site
                    ' name for the shift to match.
                    Dim sshort As String = GetShortSiteNameandKey(sitename, keyval)
                    If sshort.Length < 6 Then
                        serr = "SiteName must be at least 6 Characters"
                        Return retval
                    End If

                    Dim ks As New KeySplitter
                    ' Undoes KeySplitter's scattering so that s holds the segments in InfoPosition
                    ' order, ready for substring extraction.
                    Dim s As String = ks.GetInputstring(str, serr)
                    ' The reg number segment is read with a y-offset of 0, because that is how
                    ' GetEncryptedRegkeyFrom wrote it; the other segments need the decoded number
                    ' as their offset.
                    Dim rn As New RegNumber(s, Me, sshort, keyval)
                    With retval.Values
                        .RegNumber = rn.GetResultValue(serr, retval.RegNumber, retval)
                        If serr <> "" Then Return retval
                        ' regcount is the decoded registration number. It is passed as the shift
                        ' offset to every later segment, so this step must run first.
                        Dim regcount = rn.regcount
                        Dim ss As New siteshort(s, Me, sshort, keyval, regcount)
                        .siteshort = ss.GetResultValue(serr, retval.SiteName, retval)
                        If serr <> "" Then Return retval
                        Dim cm As New computermodel(s, Me, keyval, sshort, regcount)
                        ' An empty string, which is the default, skips the computer model
                        ' comparison in computermodel.GetValue.
                        cm.actualcomputermodel = computermodel
                        .computermodel = cm.GetResultValue(serr, retval.computModel, retval)
                        If serr <> "" Then Return retval

                        Dim k As New numberofmonths(s, Me, keyval, sshort, regcount)
                        .numberofmonths = k.GetResultValue(serr, retval.numberofmonths, retval)
                        If serr <> "" Then Return retval

                        Dim gp As New GracePeriod(s, Me, keyval, sshort, regcount)
                        .Graceperiod = gp.GetResultValue(serr, retval.GracePeriod, retval)
                        If serr <> "" Then Return retval

                        Dim ds As New DateStart(s, Me, keyval, sshort, regcount)
                        .DateStart = ds.GetResultValue(serr, retval.DateStartStr, retval)
                        If serr <> "" Then Return retval


                    End With

                Catch ex As Exception
                    ' Any exception ends decoding and becomes the error text. The partly filled
                    ' result is still returned below.
                    serr = ex.Message
                End Try
                Return retval
            End Function
            Sub New(parent As NMEncryter)
                _parent = parent
                ' Each instance gets its own copy of the lookup array from getEnqArray.
                _enqarr = getEnqArray()
            End Sub
            ''' <summary>
            ''' Walks the name from the end and keeps the last six characters whose code is above
            ''' 31, in their original order, skipping control characters. For "North Ward 12" the
            ''' result is "ard 12". Names with fewer than six such characters give a shorter string,
            ''' which callers reject.
            ''' </summary>
            Function GetShortSiteNameandKey(sitename As String, ByRef keyval As Byte) As String
                Dim siteshort As String = ""
                Dim c As Char
                Dim index As Integer
                For n = sitename.Length - 1 To 0 Step -1
                    If index >= 6 Then Exit For
                    c = sitename(n) 'get the last 6 chare
                    If Asc(c) > 31 Then
                        siteshort = c & siteshort
                        index += 1
                    End If

                Next
                ' keyval is computed from the start of the full name, separately from the short
                ' suffix taken from its end.
                keyval = findfirstchar(sitename)
                Return siteshort

            End Function
            ''' <summary>
            ''' Returns the code of the first character above 32 (so leading spaces are skipped),
            ''' minus 32. 'N' (78) gives 46. A name with no such character returns 0.
            ''' </summary>
            Private Function findfirstchar(sitename As String) As Byte
                Dim retval As Byte
                Dim b As Byte
                For n = 0 To sitename.Length - 1
                    b = Asc(sitename(n))
                    If b > 32 Then
                        retval = b - 32
                        Exit For
                    End If
                Next
                Return retval
            End Function
            ''' <summary>
            ''' Builds the six segments in InfoPosition order and feeds each one to a single
            ''' KeySplitter, which scatters them into a 32-character result. Segment lengths must be
            ''' 4, 7, 6, 4, 4 and 7 for the decoder's fixed offsets to line up. scomputshort must
            ''' therefore already be exactly six characters.
            ''' </summary>
            Function GetEncryptedRegkeyFrom(bi As BasicInfo, scomputshort As String, sitename As String, ByRef serr As String) As String
                Dim keyval As Byte
                Dim sshort As String = GetShortSiteNameandKey(sitename, keyval)
                If sshort.Length < 6 Then
                    serr = "SiteName must be at least 6 Characters"
                    Return ""
                End If

                Dim ks As New KeySplitter
                Dim s As String = ""
                Dim arr() As Byte = getEnqArray()
                ' regofs is the extra shift for every segment after the first. The decoder
                ' recovers it from the first segment, which is why that segment is encrypted with
                ' 0 instead.
                Dim regofs As Integer = bi.RegNumber

                'get {keyval} and regcount
                Dim firsttwoletters As String = sshort.Substring(0, 2)
                ' The first two characters of the short site name serve as padding. A reg number
                ' of 12 with padding "ar" becomes "7a12".
                Dim EncNumber As String = KeyDecyptBase.FillValue4(firsttwoletters, bi.RegNumber, serr)
                s = EncryptedKeyValue(EncNumber, serr, keyval, arr, 0)
                ks.AddToKey(s, serr)

                'now add site
                s = EncryptedKeyValue(sshort & Chr(keyval), serr, keyval, arr, regofs)
                ks.AddToKey(s, serr)

                'now add computer model
                s = EncryptedKeyValue(scomputshort, serr, keyval, arr, regofs)
                ks.AddToKey(s, serr)

                'numberofmonths
                Dim nom As String = KeyDecyptBase.FillValue4(firsttwoletters, bi.NumberofMonths, serr)
                s = EncryptedKeyValue(nom, serr, keyval, arr, regofs)
                ks.AddToKey(s, serr)



                ' Grace period padding uses the third and fourth characters of the short site
                ' name. Decoding ignores the padding characters and reads only the digits.
                firsttwoletters = sshort.Substring(2, 2)
                Dim gp As String = KeyDecyptBase.FillValue4(firsttwoletters, bi.GracePeriod, serr)
                s = EncryptedKeyValue(gp, serr, keyval, arr, regofs)
                ks.AddToKey(s, serr)

                'now add date start
                Dim ds As String = bi.GetDateStartString
                s = EncryptedKeyValue(ds, serr, keyval, arr, regofs)
                ks.AddToKey(s, serr)


                ' Slots that AddToKey never filled stay as Chr(0), so a short segment leaves gaps
                ' in the result rather than shortening it.
                Return ks.ResultString
            End Function

            Function GetEncryptedRegkey(rki As RegkeyInfo, ByRef serr As String) As String
                Dim enccap() As Byte = getEnqArray() 'used to encrypt
                Dim keyval As Byte
                ' keyval is passed ByRef here, but GetEncryptedRegkeyFrom recomputes its own
                ' keyval from the site name, so any value set here is not used further.
                Dim shortenccomputer As String = RegkeyInfo.GetShortPaddedComputerName(rki.computModel, enccap, keyval, serr)
                Return GetEncryptedRegkeyFrom(rki.BI, shortenccomputer, rki.SiteName, serr)

            End Function
            ''' <summary>
            ''' Inverse of EncryptedKeyValue. Each character's position in _enqarr is un-shifted by
            ''' startingindex plus yvalue, and 32 is added back. A character missing from the table
            ''' sets serr and is dropped, so the output can be shorter than str, which the length
            ''' checks in the segment classes then catch.
            ''' </summary>
            Function DecryptedKeyValue(str As String, ByRef serr As String, startingindex As Byte, yvalue As Byte) As String

                Dim b, ascv As Byte
                Dim f As Integer
                Dim subsap As String = ""
                For n = 0 To str.Length - 1
                    Try
                        b = Asc(str(n))
                        f = Array.IndexOf(_enqarr, b)
                        If f <> -1 Then
                            ascv = CByte(f)
                            ' Example: found at index 40 with startingindex 5 and yvalue 2 gives
                            ' 33, then 65.
                            b = GetAscVal(ascv, startingindex, yvalue)
                            subsap &= Chr(b)
                        Else
                            serr = " cannot find " & str(n)
                        End If
                    Catch ex As Exception
                        serr = ex.Message
                    End Try

                Next
                Return subsap
            End Function
            ''' <summary>
            ''' Maps each character code c to enqarr(Shift(c - 32, startingindex, yvalue)). The
            ''' lookup array is passed in rather than taken from _enqarr, so encryption and
            ''' decryption only agree when both tables have the same contents.
            ''' </summary>
            Function EncryptedKeyValue(str As String, ByRef serr As String, startingindex As Byte, enqarr() As Byte, yvalue As Byte) As String
                Dim subsap As String = ""
                Dim asc, ind, retval As Byte
                For n = 0 To str.Length - 1
                    asc = Microsoft.VisualBasic.Asc(str(n))
                    ind = Getindex(asc, startingindex, yvalue)
                    ' Characters for which Getindex yields 255 add nothing to the output.
                    If ind <> 255 Then
                        If ind < 0 Or ind > enqarr.Length - 1 Then
                            serr = "index outside bounds of array"
                        Else
                            Try
                                retval = enqarr(ind)

                            Catch ex As Exception
                                serr = ex.Message
                            End Try
                        End If

                        subsap &= Chr(retval)
                    End If

                Next
                Return subsap
            End Function
            Function Getindex(ascval As Byte, startindex As Byte, yvalue As Byte) As Byte
                ' Codes below 32 skip the Shift branch, so the function falls back to the Byte
                ' default of 0.
                Dim ans As Integer = ascval - 32
                If ans >= 0 Then
                    ans = Shift(ans, startindex, yvalue)

                    Return CByte(ans)
                End If
            End Function
            ''' <summary>
            ''' Reverse of Getindex: un-shift the table index, then add 32 to get back the character
            ''' code.
            ''' </summary>
            Function GetAscVal(index As Byte, startindex As Byte, yvalue As Byte) As Byte

                Dim i As Integer = ReverseShift(index, startindex, yvalue)
                Return i + 32
            End Function
            ''' <summary>
            ''' Used for encryption
            ''' </summary>
            ''' <param name="ascval">original ascii extended byte</param>
            ''' <param name="startindex">start index</param>
            ''' <returns>an index from 0 to 93</returns>
            Function Shift(ascval As Byte, startindex As Byte, yvalue As Byte) As Integer
                ' Combined shift wraps over 94 positions (0-93). Example: 90 + 5 + 2 = 97, which
                ' is above 93, so the result is 3.
                Dim d As Byte = ascval + startindex + yvalue
                If d > 93 Then
                    Return d - 94
                Else
                    Return d
                End If
            End Function
            Private Function ReverseShift(index As Byte, startindex As Byte, yvalue As Byte) As Integer
                ' Undoes the wrap in Shift: an index smaller than the total shift must have
                ' wrapped. Continuing the Shift example, 3 < 7 gives 3 + 94 - 7 = 90.
                If index < startindex + yvalue Then

                    Return index + 94 - startindex - yvalue

                Else
                    Return index - startindex - yvalue

                End If
            End Function
            ''' <summary>
            ''' Returns a new array on every call. It has 94 entries, one per index Shift can
            ''' produce.
            ''' </summary>
            Function getEnqArray() As Byte()
                Dim sb() As Byte
                sb = {
                    32, 33, 34, 35, 36, 37, 38, 39, 40, 41,
                    42, 43, 44, 45, 46, 47, 48, 49, 50, 51,
                    52, 53, 54, 55, 56, 57, 58, 59, 60, 61,
                    62, 63, 64, 65, 66, 67, 68, 69, 70, 71,
                    72, 73, 74, 75, 76, 77, 78, 79, 80, 81,
                    82, 83, 84, 85, 86, 87, 88, 89, 90, 91,
                    92, 93, 94, 95, 96, 97, 98, 99, 100, 101,
                    102, 103, 104, 105, 106, 107, 108, 109, 110, 111,
                    112, 113, 114, 115, 116, 117, 118, 119, 120, 121,
                    122, 123, 124, 125}

                Return sb
            End Function
            ''' <summary>
            ''' Keeps only the digit characters of str and returns them as an integer, or -1 with
            ''' serr set when none are found. valfil is not read.
            ''' </summary>
            Private Function GetFilledValue(str As String, valfil As String, ByRef serr As String, sprop As String) As Integer
                Dim sval As String = ""
                For n = 0 To str.Length - 1
                    If IsNumeric(str(n)) Then sval &= str(n)
                Next
                If IsNumeric(sval) Then
                    Return CInt(sval)
                Else
                    serr = "Invalid " & sprop
                    Return -1
                End If
            End Function

            ''' <summary>
            ''' Each subclass decodes one segment. The base class cuts _len characters at offset _ip
            ''' out of the reordered key, un-shifts them with _keyval and _regnum, and the
            ''' subclass's GetValue parses and validates the text.
            ''' </summary>
            Public MustInherit Class KeyDecyptBase
                Protected Const NUMLENGTH As Integer = 4
                Private nmenc As NMEncryter
                Private resultstr As String
                Protected _parent As RegKeyEncryptnew
                Private _ip As InfoPosition
                Private _len As Integer
                ''' <summary>
                ''' Shift amount shared by every segment; it is the keyval derived from the site
                ''' name's first visible character.
                ''' </summary>
                Protected _keyval As Integer = 1
                Private _decstring As String
                Protected _siteshort As String
                ''' <summary>
                ''' Extra shift offset, matching regofs on the encrypting side. It is 0 only for the
                ''' reg number segment.
                ''' </summary>
                Private _regnum As Integer

                Protected MustOverride Function GetValue(decstring As String, ByRef serr As String) As Object

                Sub New(resultstr As String, parent As RegKeyEncryptnew, ip As InfoPosition, len As Integer, keyval As Integer, siteshort As String, regnum As Integer)
                    _regnum = regnum
                    _keyval = keyval
                    _len = len
                    _ip = ip
                    _parent = parent
                    Me.resultstr = resultstr
                    nmenc = parent._parent
                    _siteshort = siteshort
                End Sub
                Public ReadOnly Property siteshort As String
                    Get
                        Return _siteshort
                    End Get
                End Property
                Friend Function Decrypt(ByRef serr As String) As String
                    ' Throws if resultstr is shorter than _ip + _len. DecryptkeyOnly catches that
                    ' and turns it into serr.
                    Dim s As String = resultstr.Substring(_ip, _len)
                    Return _parent.DecryptedKeyValue(s, serr, _keyval, _regnum)
                End Function
                Public ReadOnly Property decstring As String
                    Get
                        Return _decstring
                    End Get
                End Property
                ''' <summary>
                ''' The _decstring parameter is ByRef and shadows the field, so the decrypted text
                ''' goes to the caller's variable (a RegkeyResult string) and the decstring property
                ''' stays unset.
                ''' </summary>
                Friend Overridable Function GetResultValue(ByRef serr As String, ByRef _decstring As String, rkr As RegkeyResult) As Object
                    _decstring = Decrypt(serr)
                    Dim retval As Object = GetValue(_decstring, serr)
                    rkr.SetError(serr)
                    Return retval
                End Function
                ''' <summary>
                ''' Packs a number of up to three digits into four characters: a length marker
                ''' (digit count + 5), then padding from valfil, then the digits. 5 with "ab" gives
                ''' "6ab5" and 999 gives "8999". Over three digits sets serr but still builds a
                ''' longer string.
                ''' </summary>
                Public Shared Function FillValue4(valfil As String, intval As Integer, ByRef serr As String) As String
                    Dim sval As String = CStr(intval)
                    Dim numlen As Integer = sval.Length
                    If numlen > 3 Then
                        serr = "value length cannot be greater than 3"
                    End If
                    Dim sfill As String = ""
                    ' Pads with 3 - numlen characters from valfil, so valfil must hold at least
                    ' two characters for one-digit values.
                    For n = 0 To 2 - numlen
                        sfill &= valfil(n)
                    Next
                    numlen += 5
                    sfill = CStr(numlen) & sfill & sval
                    Return sfill
                End Function
                ''' <summary>
                ''' Inverse of FillValue4: the first character minus 5 gives the digit count, and
                ''' that many trailing characters of the first four are read. "7a12" gives count 2
                ''' and reads positions 2-3, giving 12. valfil is not used.
                ''' </summary>
                Protected Function GetFilledValue(str As String, valfil As String, ByRef serr As String, sprop As String) As Integer
                    Dim numlen As Integer = 0
                    If str = "" Then
                        serr = "Zero length " & sprop
                        Return -1
                    ElseIf str.Length < 4 Then
                        serr = "String too short " & sprop
                        Return -1
                    Else
                        Dim slen As String = str(0)
                        If IsNumeric(slen) Then
                            numlen = CInt(slen)
                            numlen -= 5
                        Else
                            serr = "Invalid string length " & sprop
                            Return -1
                        End If
                        Dim sval As String = ""
                        ' Only positions up to 3 are read, so anything after the fourth character
                        ' is ignored.
                        For n = 4 - numlen To 3
                            If IsNumeric(str(n)) Then sval &= str(n)
                        Next
                        If IsNumeric(sval) Then
                            Return CInt(sval)
                        Else
                            serr = "Invalid " & sprop
                            Return -1
                        End If
                    End If
                End Function
            End Class

            ''' <summary>
            ''' Validates the seven-character site segment against the caller's short site name plus
            ''' Chr(keyval). A mismatch shows the key was made for another site.
            ''' </summary>
            Public Class siteshort : Inherits KeyDecyptBase
                Private _sitenameshortest As String
                Sub New(resultstr As String, parent As RegKeyEncryptnew, siteshortest As String, keyval As Integer, regnum As Integer)
                    MyBase.New(resultstr, parent, InfoPosition.Site, 7, keyval, "", regnum)
                    ' Rebuilt exactly as GetEncryptedRegkeyFrom built the site segment.
                    _sitenameshortest = siteshortest & Chr(keyval)
                End Sub
                Protected Overrides Function GetValue(decstring As String, ByRef serr As String) As Object
                    If decstring.Length <> 7 Then
                        serr = "Wrong length sitename"
                    End If
                    If decstring.Length > 0 Then
                        ' The comparison also runs when the length was wrong, so serr ends with
                        ' this later message in that case.
                        If decstring <> _sitenameshortest Then serr = "Wrong sitename"
                    Else
                        serr = "zero legth sitename"
                    End If
                    Return decstring
                End Function
            End Class

            ''' <summary>
            ''' First segment decoded. It is created with regnum 0 because the encrypter wrote it
            ''' with a zero y-offset.
            ''' </summary>
            Private Class RegNumber : Inherits KeyDecyptBase
                Private _regcount As Integer
                Sub New(resultstr As String, parent As RegKeyEncryptnew, siteshort As String, keyval As Byte)
                    MyBase.New(resultstr, parent, InfoPosition.regNumber, NUMLENGTH, keyval, siteshort, 0)
                End Sub
                Protected Overrides Function GetValue(decstring As String, ByRef serr As String) As Object
                    Dim valfil As String = _siteshort.Substring(0, 2)
                    Dim regnum As Integer = GetFilledValue(decstring, valfil, serr, "EncNumber")
                    ' Stored so DecryptkeyOnly can pass it on as the shift offset for all later
                    ' segments. It is -1 after a parse failure.
                    _regcount = regnum
                    Return regnum
                End Function
                Public ReadOnly Property regcount As Integer
                    Get
                        Return _regcount

                    End Get
                End Property
            End Class

            ''' <summary>
            ''' The six-character computer segment is accepted as it stands unless
            ''' actualcomputermodel is set. In that case the expected value is rebuilt with the same
            ''' table and keyval and compared.
            ''' </summary>
            Private Class computermodel : Inherits KeyDecyptBase
                Public actualcomputermodel As String
                Sub New(resultstr As String, parent As RegKeyEncryptnew, keyval As Integer, siteshort As String, regnum As Integer)
                    MyBase.New(resultstr, parent, InfoPosition.compname, 6, keyval, siteshort, regnum)
                    _siteshort = siteshort
                End Sub
                Protected Overrides Function GetValue(decstring As String, ByRef serr As String) As Object
                    If actualcomputermodel <> "" Then

                        Dim enccap() As Byte = _parent.getEnqArray() 'used to encrypt
                        Dim shortenccomputer As String = RegkeyInfo.GetShortPaddedComputerName(actualcomputermodel, enccap, _keyval, serr)
                        If decstring <> shortenccomputer Then serr = "wrong computer model"
                    End If
                    Return decstring
                End Function
            End Class

            ''' <summary>
            ''' Decodes the months value. 999 marks a licence that never expires (see
            ''' BasicInfo.IsForever).
            ''' </summary>
            Private Class numberofmonths : Inherits KeyDecyptBase
                Sub New(resultstr As String, parent As RegKeyEncryptnew, keyval As Integer, siteshort As String, regnum As Integer)
                    MyBase.New(resultstr, parent, InfoPosition.numberofmonths, NUMLENGTH, keyval, siteshort, regnum)
                End Sub
                Protected Overrides Function GetValue(decstring As String, ByRef serr As String) As Object
                    Dim valfil As String = _siteshort.Substring(0, 2)
                    Return GetFilledValue(decstring, valfil, serr, "Number of months")
                End Function

            End Class

            Private Class GracePeriod : Inherits KeyDecyptBase
                Sub New(resultstr As String, parent As RegKeyEncryptnew, keyval As Integer, siteshort As String, regnum As Integer)
                    MyBase.New(resultstr, parent, InfoPosition.GracePeriod, NUMLENGTH, keyval, siteshort, regnum)
                End Sub
                Protected Overrides Function GetValue(decstring As String, ByRef serr As String) As Object
                    ' Padding characters are not read by GetFilledValue, so the wider prefix taken
                    ' here has no effect on the result.
                    Dim valfil As String = _siteshort.Substring(0, 4)
                    Return GetFilledValue(decstring, valfil, serr, "Grace Period")
                End Function

            End Class
            ''' <summary>
            ''' Turns the seven-character date segment back into a Date, or EMPTYDATE with serr set.
            ''' </summary>
            Private Class DateStart : Inherits KeyDecyptBase
                Sub New(resultstr As String, parent As RegKeyEncryptnew, keyval As Integer, siteshort As String, regnum As Integer)
                    MyBase.New(resultstr, parent, InfoPosition.StartDate, 7, keyval, siteshort, regnum)
                End Sub
                Protected Overrides Function GetValue(decstring As String, ByRef serr As String) As Object

                    Dim retval As Date = GPI.Dates.Standard.EMPTYDATE
                    If decstring = "" Then
                        serr = "zero length Date Start"
                        Return retval
                    ElseIf decstring.Length < 4 Then
                        serr = "Start date start too short"
                        Return retval
                    End If
                    ' Inserting "2" at index 4 restores the year's leading digit that
                    ' GetDateStartString dropped, so only years whose first digit is 2 decode back
                    ' to the same value.
                    decstring = decstring.Insert(4, "2")
                    ' The exact eight-character ddMMyyyy format with the invariant culture makes
                    ' parsing independent of the machine's regional settings.
                    If Date.TryParseExact(decstring, "ddMMyyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, retval) = False Then
                        retval = GPI.Dates.Standard.EMPTYDATE
                        serr = "Invalid Date Start"
                    End If
                    Return retval
                End Function
            End Class

            ''' <summary>
            ''' Scatters the 32 key characters by a position table on encryption (AddToKey), and
            ''' gathers them back into segment order on decryption (GetInputstring). One instance is
            ''' used for a single whole key, because _nCurrentIndex only moves forward.
            ''' </summary>
            Private Class KeySplitter
                Private _nCurrentIndex As Integer = 0
                ''' <summary>
                ''' BUFFSIZE is a constant, so it already has its value when this field initialiser
                ''' runs even though it is declared below.
                ''' </summary>
                Private sarr(BUFFSIZE - 1) As Char
                Private buff() As Byte
                Friend Originalstr As String = ""
                Private Const BUFFSIZE As Integer = 32
                Sub New()
                    buff = Digitsplit()
                End Sub
                ''' <summary>
                ''' Concatenates all 32 slots, including any Chr(0) in unfilled ones.
                ''' </summary>
                ReadOnly Property ResultString As String
                    Get
                        Dim s As String = ""
                        For Each c As Char In sarr
                            s &= c
                        Next
                        Return s
                    End Get
                End Property
                Private Function Digitsplit() As Byte()

                    Return {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31}
                End Function
                ''' <summary>
                ''' Shows a message box for any entry of buff that is already present in seen.
                ''' </summary>
                Function TestBuff() As Boolean
                    Dim seen(BUFFSIZE - 1) As Byte
                    For n = 0 To buff.Length - 1
                        If Not seen.Contains(buff(n)) Then
                            seen(n) = buff(n)
                        Else
                            MsgBox(buff(n))
                        End If
                    Next
                End Function
                ''' <summary>
                ''' The n-th character added overall goes to slot buff(n). Calls must therefore come
                ''' in segment order, and more than 32 characters only set serr.
                ''' </summary>
                Sub AddToKey(str As String, ByRef serr As String)
                    Dim c As Char
                    For n = 0 To str.Length - 1
                        c = str(n)
                        If _nCurrentIndex < buff.Length Then
                            If sarr.Length > buff(_nCurrentIndex) Then
                                sarr(buff(_nCurrentIndex)) = c
                            Else
                                serr = "buff value greater the String array length"
                            End If
                        Else
                            serr = "current index > buff length"
                        End If
                        _nCurrentIndex += 1
                    Next
                    ' Originalstr keeps the unscattered concatenation of everything added.
                    Originalstr &= str
                End Sub
                ''' <summary>
                ''' Reverse of AddToKey: slot n receives the input character at position buff(n).
                ''' Input that is not exactly 32 characters sets serr and returns the blank array
                ''' contents.
                ''' </summary>
                Function GetInputstring(outputstr As String, ByRef serr As String) As String

                    Try
                        If outputstr Is Nothing Then
                            serr = "no output string"
                            Return ResultString
                        End If
                        If outputstr.Length <> BUFFSIZE Then
                            serr = "outputstr <> buffsize"
                        Else
                            Dim c As Char
                            For n = 0 To BUFFSIZE - 1
                                c = outputstr(buff(n))
                                sarr(n) = c
                            Next
                        End If
                    Catch ex As Exception
                        serr = ex.Message
                    End Try

                    Return ResultString


                End Function

            End Class

        End Class
    End Class

End Namespace
Namespace WelleRex
''' <summary>
''' Registration details that are encoded into a key and updated from a decoded one. Property
''' setters raise OnValueChanged, but clear and IncfromRegresult assign some fields directly and
''' skip that notification.
''' </summary>
Public Class BasicInfo
    Inherits ValidityObject
    Private _RegCount As Integer = 1
    Private _DateStart As Date = Today
    Private _NumberofMonths As Integer = 12
    Private _GracePeriod As Integer = 30
    Sub New()

    End Sub
    Property RegNumber As Integer
        Get
            Return _RegCount
        End Get
        Set(value As Integer)
            _RegCount = value
            OnValueChanged("RegNumber")
        End Set
    End Property
    Property DateStart As Date
        Get
            Return _DateStart
        End Get
        Set(value As Date)
            _DateStart = value
            OnValueChanged("DateStart")
        End Set
    End Property
    Property NumberofMonths As Integer
        Get
            Return _NumberofMonths
        End Get
        Set(value As Integer)
            _NumberofMonths = value
            OnValueChanged("NumberofMonths")
        End Set
    End Property
    Property GracePeriod As Integer
        Get
            Return _GracePeriod
        End Get
        Set(value As Integer)
            _GracePeriod = value
            OnValueChanged("GracePeriod")
        End Set
    End Property
    ''' <summary>
    ''' Being "forever" is represented purely by NumberofMonths being 999. Setting it to False
    ''' resets the months to 12.
    ''' </summary>
    Property IsForever As Boolean
        Get
            Return _NumberofMonths = 999
        End Get
        Set(value As Boolean)
            If value = True Then
                _NumberofMonths = 999
            Else
                _NumberofMonths = 12
            End If
            OnValueChanged("IsForever")
        End Set
    End Property
    ''' <summary>
    ''' Forever licences show "Never"; otherwise the expiry date is formatted by
    ''' GPI.Dates.Standard.GetAusShortDate.
    ''' </summary>
    ReadOnly Property ExpiryDateStr As String
        Get
            If IsForever = False Then
                Return GPI.Dates.Standard.GetAusShortDate(GetExpiryDate)
            Else
                Return "Never"
            End If
        End Get
    End Property
    ''' <summary>
    ''' For a forever licence this date is 999 months after DateStart, which is why ExpiryDateStr
    ''' checks IsForever first.
    ''' </summary>
    Function GetExpiryDate() As Date

        Return DateAdd(DateInterval.Month, _NumberofMonths, Me.DateStart)

    End Function

    ''' <summary>
    ''' Prepares details for the next key from a decoded one: the reg number goes up by one and the
    ''' period carries over. For a limited licence the start date moves forward by its months, so
    ''' the new key starts where the old one ended.
    ''' </summary>
    Sub IncfromRegresult(rkr As RegkeyResult)
        With rkr.Values
            Me._RegCount = .RegNumber + 1
            Me.NumberofMonths = .numberofmonths
            Me.GracePeriod = .Graceperiod
            If Not .IsForever Then
                If .DateStart <> GPI.Dates.Standard.EMPTYDATE Then
                    ' An EMPTYDATE start (a failed date decode) leaves the current DateStart
                    ' unchanged.
                    Me.DateStart = DateAdd(DateInterval.Month, .numberofmonths, .DateStart)
                End If
            Else
                Me.DateStart = .DateStart
            End If
        End With
    End Sub
    ''' <summary>
    ''' Returns to the same defaults as the field initialisers. Only the GracePeriod and DateStart
    ''' assignments raise change notifications.
    ''' </summary>
    Sub clear()
        _RegCount = 1
        _NumberofMonths = 12
        GracePeriod = 30
        DateStart = Today
    End Sub

    ''' <summary>
    ''' Produces day, month and the last three year digits, seven characters, to match the StartDate
    ''' segment length. The year is padded to four digits first so the removal always drops the
    ''' first digit.
    ''' </summary>
    ReadOnly Property GetDateStartString As String
        Get
            Dim s As String = Format(DateStart.Year, "0000")
            s = s.Remove(0, 1)
            Return Format(Me.DateStart, "ddMM") & s
        End Get
    End Property

End Class
End Namespace
