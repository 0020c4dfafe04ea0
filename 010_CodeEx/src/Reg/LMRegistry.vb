' Stores object properties as named values under a key in HKEY_LOCAL_MACHINE, in two independent
' styles. RegLm hands every property descriptor to a TDWrapper, which calls back into ActionObject
' with a Read or Write action. Values are stored as strings, bytes or formatted dates and parsed
' back by the property's type, and names listed in EncryptedProperties go through a cipher.
' ReglmwithSite keys that cipher with SiteName, so SiteName must be read before the other
' properties. LMRegistry has property accessors call typed Get and Write helpers keyed by caller
' name, either hitting the registry on every call or, when ShouldWrite is False, caching in
' dictionaries until SaveAll.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports CodeEx.STypes
Imports DORMERIX.Objects
Imports Microsoft.Win32
Imports CodeEx.Encryption

Namespace Reg

    ''' <summary>
    ''' Derived classes supply RegPath and EncryptedProperties. The class is its own IActionDoer, so
    ''' ReadAll and SaveAll pass Me both as the object whose properties are walked and as the
    ''' callback that handles each one.
    ''' </summary>
    Public MustInherit Class RegLm
        Inherits ValidityObject
        Implements TDWrapper.IActionDoer

        ''' <summary>
        ''' Subkey under HKEY_LOCAL_MACHINE that every read and write opens; CreateSubKey creates it
        ''' the first time it is needed.
        ''' </summary>
        Protected MustOverride ReadOnly Property RegPath As String
        ''' <summary>
        ''' ActionObject tests these entries against property names, while SaveOne and ReadOne test
        ''' them against the result of GetRegkey, so the two agree only when GetRegkey leaves the
        ''' name unchanged.
        ''' </summary>
        Protected MustOverride ReadOnly Property EncryptedProperties As String()


#Region "Encryption"

        ''' <summary>
        ''' Returns bytes, which Writetoreg stores as a binary value rather than text.
        ''' </summary>
        Protected Overridable Function GetEncryptedBytes(ByVal value As String) As Byte()
            Dim encrypter = New NonSiteencrypter
            Return encrypter.EncryptAsBytes(value)
        End Function

        ''' <summary>
        ''' Returns Nothing when no value is stored. A byte array is decrypted as bytes; any other
        ''' stored kind, such as a string value, is decrypted from its text.
        ''' </summary>
        Protected Overridable Function DecryptFromReg(ByVal KeyName As String) As String
            Dim value = ReadFromReg(KeyName)

            Dim encrypter = New NonSiteencrypter
            If value IsNot Nothing Then
                If value.GetType Is GetType(Byte()) Then
                    'automatically read as big
                    Return encrypter.DecryptBytestoString(value)
                Else
                    Return encrypter.DecryptStringtoString(value.ToString)
                End If
            Else
                Return Nothing
            End If
        End Function

#End Region

        Protected Overridable Function ReadFromReg(ByVal KeyName As String) As Object
            If KeyName.ToUpper = "PASSWORDV8" Then
                Dim j = 1
            End If
            Dim rk As RegistryKey

            ' CreateSubKey opens the key for writing and needs write access to the machine hive;
            ' when it throws, the key is opened read-only so reading needs only read access.
            Try
                rk = Registry.LocalMachine.CreateSubKey(RegPath)
            Catch ex As Exception
                rk = Registry.LocalMachine.OpenSubKey(RegPath, False)
            End Try

            Using rk
                Return rk.GetValue(KeyName)
            End Using
        End Function

        ''' <summary>
        ''' Passed through TDWrapper.ActionAllProperties as an Object and cast back in ActionObject
        ''' to choose the direction.
        ''' </summary>
        Protected Enum RW As Integer
            Read = 1
            Write = 2
        End Enum

        ''' <summary>
        ''' Picks the stored form by runtime type: byte arrays stay binary, dates become text via
        ''' GetAusLongDate so that GetValueFromString can parse them back with ConvertAusLongDate,
        ''' Nothing becomes an empty string, and anything else is stored as its ToString text. For
        ''' example, a Boolean True is written as the text True, which CBool reads back.
        ''' </summary>
        Protected Sub Writetoreg(ByVal KeyName As String, ByVal Value As Object)

            Using rk As RegistryKey = Registry.LocalMachine.CreateSubKey(RegPath)
            If Value IsNot Nothing Then
                If Value.GetType Is GetType(Byte()) Then
                    rk.SetValue(KeyName, Value)
                ElseIf Value.GetType Is GetType(Date) Then

                    Dim sdt = GPI.Dates.Standard.GetAusLongDate(CDate(Value))
                    rk.SetValue(KeyName, sdt)
                Else
                    rk.SetValue(KeyName, Value.ToString)
                End If
            Else
                rk.SetValue(KeyName, "")
            End If
            End Using
        End Sub


        ''' <summary>
        ''' Reads every property through ActionObject with RW.Read; properties for which ShouldRead
        ''' returns False keep their current values.
        ''' </summary>
        Public Overridable Sub ReadAll()
            Dim tdw = Discover.GetWrapper(Me.GetType)
            tdw.ActionAllProperties(Me, Me, RW.Read)
        End Sub

        ''' <summary>
        ''' Writes one property by name. The value is fetched by property name before the name is
        ''' mapped through GetRegkey, and an empty mapping skips the write.
        ''' </summary>
        Public Sub SaveOne(ByVal sprop As String)
            Dim tdw = Discover.GetWrapper(Me.GetType)
            Dim ovalue = tdw.GetValue(sprop, Me)
            sprop = GetRegkey(sprop)
            If sprop = "" Then
                Return
            Else
                If EncryptedProperties.Contains(sprop) Then
                    Writetoreg(sprop, GetEncryptedBytes(ovalue.ToString))
                Else
                    Writetoreg(sprop, ovalue)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns the stored value for one property without assigning it. Encrypted entries come
        ''' back as decrypted text, string values are converted to the property's type, and when
        ''' nothing is stored the property's current value is returned.
        ''' </summary>
        Public Function ReadOne(ByVal sprop As String) As Object
            Dim tdw = Discover.GetWrapper(Me.GetType)
            Dim ovalue = tdw.GetValue(sprop, Me)
            Dim pdesc = tdw.GetPD(sprop)
            sprop = GetRegkey(sprop)
            If sprop = "" Then
                Return Nothing
            Else
                If EncryptedProperties.Contains(sprop) Then
                    Return DecryptFromReg(sprop)
                Else
                    Dim val = ReadFromReg(sprop)
                    If val IsNot Nothing Then
                        If val.GetType Is GetType(String) Then
                            val = GetValueFromString(pdesc, CStr(val))
                        End If
                    Else
                        'we have not read anything from reg - preesrve loaded value
                        val = ovalue
                    End If
                    Return val
                End If
            End If

        End Function

        ''' <summary>
        ''' Writes every writable property through ActionObject with RW.Write.
        ''' </summary>
        Public Sub SaveAll()
            Dim tdw = Discover.GetWrapper(Me.GetType)
            tdw.ActionAllProperties(Me, Me, RW.Write)
        End Sub

        ''' <summary>
        ''' Maps a property name to its registry value name. Overrides can rename it, and returning
        ''' an empty string leaves that property out of both reading and writing.
        ''' </summary>
        Protected Overridable Function GetRegkey(ByVal sprop As String) As String
            Return sprop
        End Function

        ''' <summary>
        ''' Runs once for each property descriptor that TDWrapper visits; read-only properties are
        ''' skipped in both directions.
        ''' </summary>
        Public Overridable Sub ActionObject(pd As PropertyDescriptor, parentObject As Object, actiontype As Object) Implements TDWrapper.IActionDoer.ActionObject
            Dim rwType As RW = CType(actiontype, RW)
            Dim oencryptprops = Me.EncryptedProperties

            If pd.IsReadOnly Then Return

            Dim ovalue As Object
            Dim sprop = GetRegkey(pd.Name)
            If sprop = "" Then
                Return
            End If


            If rwType = RW.Write Then

                ' A Nothing value is stored as an empty string, which a later read passes to
                ' GetValueFromString instead of treating it as missing. For example, an Integer
                ' property stored empty reads back as Nothing, because IsNumeric of an empty
                ' string is False.
                ovalue = pd.GetValue(parentObject)
                If ovalue Is Nothing Then
                    Writetoreg(sprop, "")

                Else

                    If oencryptprops.Contains(pd.Name) Then
                        Writetoreg(sprop, GetEncryptedBytes(ovalue.ToString))
                    Else

                        Writetoreg(sprop, ovalue)
                    End If
                End If
            ElseIf rwType = RW.Read Then
                ' Consults the default ShouldRead property, which lets subclasses hold individual
                ' properties back from reading.
                If Not Me(pd.Name) Then Return
                If oencryptprops.Contains(pd.Name) Then
                    pd.SetValue(Me, DecryptFromReg(sprop))
                Else

                    ' Only string values are converted; other kinds, such as byte arrays or
                    ' DWORDs, are assigned as they were read.
                    ovalue = ReadFromReg(sprop)
                    If ovalue IsNot Nothing Then
                        If ovalue.GetType Is GetType(String) Then
                            ovalue = GetValueFromString(pd, CStr(ovalue))
                        End If
                    Else
                        'we have not read anything from reg - preesrve loaded value
                        ovalue = pd.GetValue(parentObject)
                    End If
                    pd.SetValue(Me, ovalue)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Converts stored text to the descriptor's property type. For an Integer property, 42
        ''' gives 42 and abc gives Nothing. Enum or Boolean text that can't be converted throws
        ''' instead. Date text goes through ConvertAusLongDate starting from EMPTYDATE, and any
        ''' other type gets the raw string back.
        ''' </summary>
        Private Function GetValueFromString(ByVal pdesc As PropertyDescriptor, ByVal propval As String) As Object
            ''get the set prop value
            Dim oretval As Object = Nothing
            If pdesc.PropertyType.IsEnum Then
                oretval = [Enum].Parse(pdesc.PropertyType, propval.ToString)
            ElseIf pdesc.PropertyType Is GetType(Integer) Then
                If IsNumeric(propval) Then
                    oretval = CInt(propval)
                End If
            ElseIf pdesc.PropertyType Is GetType(Long) Then
                If IsNumeric(propval) Then
                    oretval = CLng(propval)
                End If
            ElseIf pdesc.PropertyType Is GetType(Boolean) Then
                oretval = CBool(propval)
            ElseIf pdesc.PropertyType Is GetType(Date) Then
                Dim dt = GPI.Dates.Standard.EMPTYDATE
                GPI.Dates.Standard.ConvertAusLongDate(propval, dt)
                oretval = dt
            Else
                Return propval
            End If
            Return oretval

        End Function

        ''' <summary>
        ''' Default property that ActionObject checks before each read; here it returns True, so
        ''' every property is read.
        ''' </summary>
        Default Protected Overridable ReadOnly Property ShouldRead(sprop As String) As Boolean
            Get
                Return True
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Adds a SiteName that is passed to MarCrypt for every encrypted property, so encryption and
    ''' decryption both depend on SiteName being set first.
    ''' </summary>
    Public MustInherit Class ReglmwithSite
        Inherits RegLm
        Implements ISiteNameHolder

        ''' <summary>
        ''' DataAnnotations validation rejects Nothing and empty strings for this property.
        ''' </summary>
        <Required(ErrorMessage:="Please enter the Site Name", AllowEmptyStrings:=False)>
        Public Property SiteName As String Implements ISiteNameHolder.SiteName

        ''' <summary>
        ''' Encrypts with MarCrypt using an empty user string and the current SiteName.
        ''' </summary>
        Protected Overrides Function GetEncryptedBytes(value As String) As Byte()
            Dim userstring = ""
            Return MarCrypt.EncryptAsByte(value, userstring, SiteName)
        End Function

        ''' <summary>
        ''' Unlike the base version, a missing value gives an empty string rather than Nothing.
        ''' </summary>
        Protected Overrides Function DecryptFromReg(ByVal KeyName As String) As String
            Dim value = ReadFromReg(KeyName)
            If value IsNot Nothing Then
                Dim userstring = ""

                If value.GetType Is GetType(Byte()) Then
                    'automatically read as big
                    Return MarCrypt.DecryptasString(value, userstring, SiteName)
                Else
                    Return MarCrypt.DecryptasString(value.ToString, userstring, SiteName)
                End If
            Else
                Return ""
            End If

        End Function

        ''' <summary>
        ''' SiteName is read as plain text and assigned before the property walk, because decrypting
        ''' the encrypted properties uses it. ShouldRead then stops the walk from reading it a
        ''' second time; it is still written by SaveAll like any other property.
        ''' </summary>
        Public Overrides Sub ReadAll()
            Dim tdw = Discover.GetWrapper(Me.GetType())
            Me.SiteName = CStr(ReadFromReg("SiteName"))
            tdw.ActionAllProperties(Me, Me, RW.Read)
        End Sub

        Default Protected Overrides ReadOnly Property ShouldRead(sprop As String) As Boolean
            Get
                Return sprop <> "SiteName"
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Typed settings helper. Each property accessor calls a Get or Write helper, and
    ''' CallerMemberName makes the registry value name default to the calling property's name.
    ''' </summary>
    Public MustInherit Class LMRegistry
        ''' <summary>
        ''' True sends every Get and Write straight to the registry. False reads each value once
        ''' into dictObj or dictEcrypt and keeps writes there until SaveAll.
        ''' </summary>
        Public ShouldWrite As Boolean = True
        ''' <summary>
        ''' Cached raw values keyed by registry value name, filled only when ShouldWrite is False.
        ''' </summary>
        Protected dictObj As New Dictionary(Of String, Object)
        ''' <summary>
        ''' Cached plain text of encrypted values; the text is encrypted only when SaveAll writes
        ''' it.
        ''' </summary>
        Protected dictEcrypt As New Dictionary(Of String, String)

        Protected MustOverride ReadOnly Property RegPath As String

        ''' <summary>
        ''' A missing value gives an empty string, and so does any failure, including a stored value
        ''' that isn't a byte array.
        ''' </summary>
        Private Function GetDecyptval(ByVal KeyName As String) As String
            Try
                Dim bytes = CType(ReadFromReg(KeyName), Byte())
                If bytes IsNot Nothing Then
                    Return MarCrypt.DecryptasString(bytes, "", "")
                End If
                Return ""
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' With caching on, the first call decrypts and stores the plain text, and later calls
        ''' return the cached text even if the registry has changed since.
        ''' </summary>
        Protected Function GetEncrypted(<CallerMemberName> Optional prop As String = Nothing) As String
            If ShouldWrite Then
                Return GetDecyptval(prop)
            Else
                If Not dictEcrypt.ContainsKey(prop) Then dictEcrypt.Add(prop, GetDecyptval(prop))
                Return dictEcrypt(prop)
            End If
        End Function

        ''' <summary>
        ''' Uses the same read-only fallback as RegLm.ReadFromReg.
        ''' </summary>
        Protected Overridable Function ReadFromReg(ByVal KeyName As String) As Object
            If KeyName.ToUpper = "PASSWORDV8" Then
                Dim j = 1
            End If
            Dim rk As RegistryKey

            Try
                rk = Registry.LocalMachine.CreateSubKey(RegPath)
            Catch ex As Exception
                rk = Registry.LocalMachine.OpenSubKey(RegPath, False)
            End Try

            Using rk
                Return rk.GetValue(KeyName)
            End Using
        End Function

        ''' <summary>
        ''' In direct mode this returns whatever is stored, possibly Nothing, and ignores
        ''' defaultvalue, leaving the typed getters to apply their own default. In cached mode a
        ''' missing or empty value is replaced by defaultvalue, so a later SaveAll writes that
        ''' default out.
        ''' </summary>
        Protected Function Getvalue(ByVal prop As String, ByVal defaultvalue As Object) As Object
            If ShouldWrite Then
                Return ReadFromReg(prop)
            Else
                If Not dictObj.ContainsKey(prop) Then
                    Dim oval = ReadFromReg(prop)
                    If oval Is Nothing Then
                        dictObj.Add(prop, defaultvalue)
                    Else
                        If oval.ToString = "" Then
                            dictObj.Add(prop, defaultvalue)
                        Else
                            dictObj.Add(prop, oval)
                        End If
                    End If
                End If
                Return dictObj(prop)
            End If
        End Function

        Protected Function GetString(Optional defaultval As String = "", <CallerMemberName> Optional prop As String = Nothing) As String
            Dim sval = CStr(Getvalue(prop, defaultval))
            If sval <> "" Then
                Return sval
            Else
                Return defaultval
            End If
        End Function

        ''' <summary>
        ''' The stored text must match AusShortDate exactly under the invariant culture; any other
        ''' text gives defaultval.
        ''' </summary>
        Protected Function GetShortDate(Optional defaultval As Date = #1/1/1900#, <CallerMemberName> Optional prop As String = Nothing) As Date
            Dim sval = CStr(Getvalue(prop, defaultval))
            If sval <> "" Then
                Dim dt As Date
                If Date.TryParseExact(sval, GPI.Dates.Standard.AusShortDate, CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
                    Return dt
                Else
                    Return defaultval
                End If
            Else
                Return defaultval
            End If
        End Function

        ''' <summary>
        ''' Same as GetShortDate, but the text must match AusLongDate, the format WriteLongDate
        ''' writes.
        ''' </summary>
        Protected Function GetLongDate(Optional defaultval As Date = #1/1/1900#, <CallerMemberName> Optional prop As String = Nothing) As Date
            Dim sval = CStr(Getvalue(prop, defaultval))
            If sval <> "" Then
                Dim dt As Date
                If Date.TryParseExact(sval, GPI.Dates.Standard.AusLongDate, CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
                    Return dt
                Else
                    Return defaultval
                End If
            Else
                Return defaultval
            End If
        End Function

        ''' <summary>
        ''' CBool accepts True and False as text and also numeric text, so 0 gives False and 1 gives
        ''' True; text it cannot convert throws and is replaced by defaultval.
        ''' </summary>
        Protected Overridable Function GetBool(Optional defaultval As Boolean = False, <CallerMemberName> Optional prop As String = Nothing) As Boolean
            Dim bret As Boolean
            Dim sval = CStr(Getvalue(prop, defaultval))
            If sval <> "" Then
                Try
                    Dim bval = CBool(sval)
                    bret = bval
                Catch ex As Exception
                    bret = defaultval
                End Try
            Else
                bret = defaultval
            End If
            Return bret
        End Function

        ''' <summary>
        ''' A DWORD stored by Write comes back as an Integer and converts through CStr. Non-numeric
        ''' or out-of-range text, such as 3000000000, throws and gives defaultval.
        ''' </summary>
        Protected Function GetInt(Optional defaultval As Integer = 0, <CallerMemberName> Optional prop As String = Nothing) As Integer
            Dim iret As Integer
            Dim sval = CStr(Getvalue(prop, defaultval))
            If sval <> "" Then
                Try
                    Dim ival = CInt(sval)
                    iret = ival
                Catch ex As Exception
                    iret = defaultval
                End Try
            Else
                iret = defaultval
            End If
            Return iret
        End Function

        ''' <summary>
        ''' Works like GetInt but converts with CLng, and the Integer default is widened to Long.
        ''' </summary>
        Protected Function GetLong(Optional defaultval As Integer = 0, <CallerMemberName> Optional prop As String = Nothing) As Long
            Dim lret As Long
            Dim sval = CStr(Getvalue(prop, defaultval))
            If sval <> "" Then
                Try
                    Dim lval = CLng(sval)
                    lret = lval
                Catch ex As Exception
                    lret = defaultval
                End Try
            Else
                lret = defaultval
            End If
            Return lret
        End Function

        ''' <summary>
        ''' Enum.Parse accepts the member names that WriteEnum writes and also numeric text; text
        ''' that matches neither throws and gives defaultval.
        ''' </summary>
        Public Function GetEnum(Of t)(Optional defaultval As t = Nothing, <CallerMemberName> Optional prop As String = Nothing) As t
            Dim sval = CStr(Getvalue(prop, defaultval))
            If sval <> "" Then
                Try
                    Dim eval As t = CType([Enum].Parse(GetType(t), sval), t)
                    If eval IsNot Nothing Then
                        Return eval
                    End If
                    Return defaultval
                Catch ex As Exception
                    Return defaultval
                End Try
            Else
                Return defaultval
            End If
        End Function

        ''' <summary>
        ''' In direct mode the value is encrypted now, with empty user and site strings, and stored
        ''' as bytes. In cached mode the plain text is kept for SaveAll to encrypt.
        ''' </summary>
        Protected Sub WriteEncrypted(ByVal Value As String, <CallerMemberName> Optional prop As String = Nothing)
            If ShouldWrite Then
                Write(MarCrypt.EncryptAsByte(Value, "", ""), prop)
            Else
                SetEncryptedObject(prop, Value)
            End If
        End Sub

        ''' <summary>
        ''' Dates are written as text in the invariant culture, so TryParseExact with the same
        ''' format reads them back.
        ''' </summary>
        Protected Sub WriteLongDate(ByVal Value As Date, <CallerMemberName> Optional prop As String = Nothing)
            Write(Value.ToString(GPI.Dates.Standard.AusLongDate, CultureInfo.InvariantCulture), prop)
        End Sub

        Protected Sub WriteShortDate(ByVal Value As Date, <CallerMemberName> Optional prop As String = Nothing)
            Write(Value.ToString(GPI.Dates.Standard.AusShortDate, CultureInfo.InvariantCulture), prop)
        End Sub

        ''' <summary>
        ''' In direct mode RegistryKey.SetValue picks the value kind from the runtime type: Integer
        ''' as DWORD, byte arrays as binary, and most other types as their text. In cached mode only
        ''' dictObj is updated.
        ''' </summary>
        Protected Sub Write(ByVal Value As Object, <CallerMemberName> Optional prop As String = Nothing)
            If ShouldWrite Then
                Using rk = Registry.LocalMachine.CreateSubKey(RegPath)
                    rk.SetValue(prop, Value)
                End Using
            Else
                If dictObj.ContainsKey(prop) Then
                    dictObj(prop) = Value
                Else
                    dictObj.Add(prop, Value)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Stores the enum member's name, which GetEnum parses back.
        ''' </summary>
        Public Sub WriteEnum(ByVal Value As Object, <CallerMemberName> Optional prop As String = Nothing)
            Write(Value.ToString, prop)
        End Sub

        Protected Sub SetEncryptedObject(ByVal keyName As String, ByVal Value As Object)
            If dictEcrypt.ContainsKey(keyName) Then
                dictEcrypt(keyName) = CStr(Value)
            Else
                dictEcrypt.Add(keyName, CStr(Value))
            End If
        End Sub

        ''' <summary>
        ''' Flushes both caches while the key is open once. The Get and Write helpers leave the
        ''' dictionaries empty in direct mode, so nothing is written then. A cached Nothing falls
        ''' back to the same-named property read through TDWrapper, then to an empty string.
        ''' Encrypted entries are encrypted with an empty user string and an empty site string, the
        ''' same empty strings GetDecyptval uses to decrypt.
        ''' </summary>
        Public Overridable Sub SaveAll()
            Dim oval As Object
            Dim tdw = Discover.GetWrapper(Me.GetType)
            Dim skey As String
            Using rk = Registry.LocalMachine.CreateSubKey(RegPath)
            For Each skey In dictObj.Keys
                oval = dictObj(skey)
                If oval IsNot Nothing Then
                    rk.SetValue(skey, oval)
                Else
                    oval = tdw.GetValue(skey, Me)
                    If oval IsNot Nothing Then
                        rk.SetValue(skey, oval)
                    Else
                        rk.SetValue(skey, "")
                    End If
                End If
            Next

            For Each sekey As String In dictEcrypt.Keys
                Dim userstring = ""
                Dim sval = dictEcrypt(sekey)
                Dim bytes = MarCrypt.EncryptAsByte(sval, userstring, "")
                If bytes IsNot Nothing Then
                    rk.SetValue(sekey, bytes)
                Else
                    rk.SetValue(sekey, "")
                End If
            Next
            End Using
        End Sub
    End Class

End Namespace
