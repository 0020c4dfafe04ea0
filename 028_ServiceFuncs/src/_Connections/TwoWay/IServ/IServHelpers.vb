' Converts I-Serv XML messages between objects, bytes, strings and streams. XmlBuilder renders an
' XmlElement tree to a single-quoted string by hand. XMLParser first finds whether a stream holds
' a request or a response root, then deserializes it with XmlSerializer. For a request it re-reads
' the stream to fill senderdata from address and name text nodes. Serialization goes through
' CustomXmlTextWriter, which writes UTF-8 with its own double-quoted declaration and no namespace
' declarations. Each reading method starts at the stream's current position, so the stream has to
' be rewound between passes.
Imports ServiceFuncs._Connections.TwoWay.IServ.XM

Namespace _Connections.TwoWay.IServ
Public Class XmlBuilder

    ''' <summary>
    ''' Recurses through child elements without a declaration or leaveOpen, so only the outermost
    ''' call can add either. The namespace goes out as an xmlns attribute, and xmlns attributes are
    ''' skipped so it is not written twice. Attribute values and text are escaped with
    ''' SecurityElement.Escape.
    ''' </summary>
    Public Shared Function ToXmlString(e As Xml.XmlElement, Optional xmlDeclaration As Boolean = False, Optional leaveOpen As Boolean = False) As String
        Dim sb As New Text.StringBuilder("<" & e.Name)
        If Not String.IsNullOrEmpty(e.NamespaceURI) Then
            sb.Append(" xmlns='" & e.NamespaceURI & "'")
        End If
        For Each attr As Xml.XmlAttribute In e.Attributes
            If attr.Name <> "xmlns" AndAlso attr.Value IsNot Nothing Then
                sb.Append(" " & attr.Name & "='" & Security.SecurityElement.Escape(attr.Value.ToString) & "'")
            End If
        Next
        ' IsEmpty is true only for a self-closing element, so <a/> stays "<a/>" while <a></a>
        ' gives "<a></a>".
        If e.IsEmpty Then
            sb.Append("/>")
        Else
            sb.Append(">")
            ' Only element and XmlText children are written, so CDATA, comment and whitespace
            ' nodes are dropped.
            For Each node As Xml.XmlNode In e.ChildNodes
                Dim childelement = TryCast(node, Xml.XmlElement)
                If childelement IsNot Nothing Then
                    sb.Append(ToXmlString(childelement))
                Else
                    Dim textnode = TryCast(node, Xml.XmlText)
                    If textnode IsNot Nothing Then
                        sb.Append(Security.SecurityElement.Escape(textnode.InnerText))
                    End If
                End If
            Next
            sb.Append("</" & e.Name & ">")
        End If
        Dim xmlstr As String = sb.ToString
        If xmlDeclaration Then
            xmlstr = "<?xml version='1.0' encoding='UTF-8'?>" & xmlstr
        End If
        If leaveOpen Then
            ' Turns a trailing "/>" into ">" so the caller can append children and a closing tag.
            ' For example, "<r x='1'/>" becomes "<r x='1'>", while output ending in "</r>" is
            ' returned unchanged.
            Return Text.RegularExpressions.Regex.Replace(xmlstr, "/>$", ">")
        Else
            Return xmlstr
        End If
    End Function

End Class

Public Class XMLParser
    ''' <summary>
    ''' Returns the type for the first element named request or response at any depth, and Nothing
    ''' if neither appears.
    ''' </summary>
    Public Shared Function GetStreamType(Stream As IO.Stream) As Type
        Dim xs = New Xml.XmlReaderSettings()
        xs.IgnoreWhitespace = True
        xs.IgnoreComments = True
        xs.IgnoreProcessingInstructions = True
        Using r As Xml.XmlReader = Xml.XmlReader.Create(Stream, xs)
            While r.Read
                If r.NodeType = Xml.XmlNodeType.Element Then
                    If r.Name = "request" Then
                        Return GetType(request)
                    ElseIf r.Name = "response" Then
                        Return GetType(response)
                    End If
                End If
            End While
            ' Reached only when no match was found. On a match the method returns with the stream
            ' already advanced.
            Stream.Position = 0
        End Using

        Return Nothing

    End Function

    ''' <summary>
    ''' Because the Senderdata entries are any type and can only be deserialized as generic xml elements
    ''' loop through the stream to find the elements we want
    ''' </summary>
    ''' <param name="Stream"></param>
    ''' <returns></returns>
    Public Shared Function UpdateRequestSenderdata(Stream As IO.Stream, request As request) As request
        ' Any exception is logged through DF.WriteEX and swallowed, so the caller gets back the
        ' request with whatever was filled in before the failure.
        Try
            ' Create XmlReaderSettings.
            Dim xs As New Xml.XmlReaderSettings
            xs.IgnoreWhitespace = True
            xs.IgnoreComments = True
            xs.IgnoreProcessingInstructions = True
            Dim reader As Xml.XmlReader = Xml.XmlReader.Create(Stream, xs)

            ' Enter each node one at a time from the document's root.
            Do While reader.Read
                Select Case reader.NodeType
                    Case Xml.XmlNodeType.Element
                        ' Handle element at the root
                        If reader.Name = "request" Then
                            ' The subtree reader keeps the inner loop inside the request element.
                            Using xr As Xml.XmlReader = reader.ReadSubtree
                                Dim gotuserdata As Boolean
                                Do While xr.Read
                                    ' The externalid start tag is stepped past; its value is not
                                    ' stored here.
                                    If xr.Name = "externalid" Then
                                        If xr.NodeType = Xml.XmlNodeType.Element Then
                                            xr.Read()
                                        End If
                                    End If
                                    If xr.Name = "senderdata" Then
                                        If xr.NodeType = Xml.XmlNodeType.Element Then
                                            ' Replaces any senderdata list the serializer produced
                                            ' with entries rebuilt from the raw XML.
                                            request.senderdata = New List(Of Userdata)
                                            Using userreader As Xml.XmlReader = reader.ReadSubtree
                                                Dim currentuser As Userdata = Nothing
                                                Dim priorstring As String = ""
                                                Do While userreader.Read
                                                    ' priorstring holds the previous node's name. A text
                                                    ' node right after an "address" start tag starts a
                                                    ' new user, and text after "name" sets the latest
                                                    ' user's name. A text node's Name is empty, so it
                                                    ' resets priorstring. A name that comes before any
                                                    ' address is skipped.
                                                    If priorstring = "address" Then
                                                        If userreader.NodeType = Xml.XmlNodeType.Text Then
                                                            ' For example,
                                                            ' <address>123</address><name>Ann</name> yields one
                                                            ' Userdata with address "123" and name "Ann".
                                                            currentuser = New Userdata
                                                            currentuser.address = userreader.Value
                                                            request.senderdata.Add(currentuser)
                                                        End If
                                                    ElseIf priorstring = "name" Then
                                                        If userreader.NodeType = Xml.XmlNodeType.Text AndAlso currentuser IsNot Nothing Then
                                                            currentuser.name = userreader.Value
                                                        End If
                                                    End If
                                                    priorstring = userreader.Name
                                                Loop
                                                gotuserdata = True
                                            End Using
                                        End If
                                    End If
                                    ' Only the first senderdata element is read; any later ones
                                    ' are ignored.
                                    If gotuserdata Then Exit Do
                                Loop
                            End Using
                        Else
                            ' A root other than request is logged, and reading carries on with the
                            ' next node.
                            DF.DebugWrite("Unexpected document root: " & reader.Name)
                        End If
                    Case Xml.XmlNodeType.XmlDeclaration
                        ' Ignore declarations and jump to the next node.
                    Case Else
                        ' When we run into a node other than declaration or element,
                        ' then the document is recognized as invalid.
                        DF.DebugWrite("Unexpected node: " & reader.Name)
                End Select
            Loop


        Catch ex As Exception
            DF.WriteEX("", ex)
        End Try
        Return request
    End Function

    Private Sub code()
    End Sub

    ''' <summary>
    ''' The empty prefix and namespace pair passed to Serialize stops XmlSerializer from adding its
    ''' default xsi and xsd declarations, so the output root carries no namespace attributes.
    ''' </summary>
    Public Shared Function GetXmlBytes(stype As Type, obj As Object) As Byte()
        Dim xs As New System.Xml.Serialization.XmlSerializer(stype)
        Using ms As New IO.MemoryStream
            Using xw As New CustomXmlTextWriter(ms)
                Using xw2 As Xml.XmlWriter = Xml.XmlWriter.Create(xw)
                    Dim ns As New Xml.Serialization.XmlSerializerNamespaces()
                    ns.Add("", "")
                    xs.Serialize(xw2, obj, ns)
                    Return ms.ToArray()
                End Using
            End Using
        End Using
    End Function

    ''' <summary>
    ''' GetType(t) is the compile-time type argument, not obj's runtime type, so the serializer is
    ''' built for t.
    ''' </summary>
    Public Shared Function GetXmlBytes(Of t)(obj As t) As Byte()
        Return GetXmlBytes(GetType(t), obj)
    End Function

    Public Shared Function GetXmlString(Of t)(obj As t) As String

        ' Bytes are decoded as UTF-8, the encoding CustomXmlTextWriter writes.
        Dim b() As Byte = GetXmlBytes(Of t)(obj)
        Return System.Text.Encoding.UTF8.GetString(b)

    End Function

    Public Class CustomXmlTextWriter
        Inherits Xml.XmlTextWriter

        ''' <summary>
        ''' Used Char Literal instead of string to match more quickly
        ''' </summary>
        ''' <remarks></remarks>
        Private Const INV As Char = ControlChars.Quote

        Public Sub New(w As IO.Stream)
            MyBase.New(w, System.Text.Encoding.UTF8)
            ' Indented formatting with zero indentation puts each element on its own line with no
            ' leading spaces.
            Me.Indentation = 0
            Me.Formatting = Xml.Formatting.Indented
        End Sub

        Public Overrides Sub WriteStartDocument()

            ' Writes the declaration as raw text with double quotes in place of the base writer's
            ' declaration.
            WriteRaw("<?xml version=" & INV & "1.0" & INV & " encoding=" & INV & "UTF-8" & INV & "?>")

        End Sub
    End Class

    Public Shared Function GetObjectfromStream(Of t)(stream As IO.Stream) As t
        Return GetObjectfromStream(GetType(t), stream)
    End Function

    ''' <summary>
    ''' Reads from the stream's current position; after GetStreamType has matched, the stream has to
    ''' be rewound first.
    ''' </summary>
    Public Shared Function GetObjectfromStream(stype As Type, stream As IO.Stream) As Object

        Dim XmlSer As New Xml.Serialization.XmlSerializer(stype)
        Return XmlSer.Deserialize(stream)

    End Function


    Public Shared Function GetObjectfromString(Of t)(xmlstr As String) As t
        ' The string is encoded as UTF-8 before deserializing, so any encoding named in its
        ' declaration does not change how it is read.
        Dim ms As New IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(xmlstr))
        ms.Position = 0
        Dim XmlSer As New Xml.Serialization.XmlSerializer(GetType(t))
        Return CType(XmlSer.Deserialize(ms), t)

    End Function

End Class
End Namespace
