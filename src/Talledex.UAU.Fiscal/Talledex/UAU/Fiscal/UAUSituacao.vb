' Maps elements of the XML Digital Signature namespace onto six classes so that XmlSerializer can
' turn them into XML text and back. Each class pairs private backing fields with public properties
' whose serialization attributes fix element order, attribute names and base64 or URI typing.
' ReferenceType holds a list of TransformType and one DigestMethodType, so serializing a reference
' also writes those nested objects. Every class keeps one shared serializer that is built lazily.
' Serialize writes through a MemoryStream, Deserialize parses a string, and SaveToFile and
' LoadFromFile wrap those two with file input and output. The Boolean overloads call the throwing
' overloads and turn any exception into a False result plus an out parameter.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Global.Talledex.UAU.Fiscal


    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), SerializableAttribute(), _
    DesignerCategoryAttribute("code"), XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Partial Public Class SignatureMethodType

        ''' <summary>
        ''' Backs HMACOutputLength; the element is typed xs:integer but the value is kept as a
        ''' String, so callers pass the digits as text, for example "160".
        ''' </summary>
        Private hMACOutputLengthField As String

        ''' <summary>
        ''' Starts as an empty list from the constructor; during deserialization, text and child
        ''' elements not claimed by HMACOutputLength are stored here.
        ''' </summary>
        Private anyField As System.Collections.Generic.List(Of System.Xml.XmlNode)

        Private algorithmField As String

        ''' <summary>
        ''' Creates the Any list up front so callers can add nodes without a null check;
        ''' HMACOutputLength and Algorithm stay Nothing until they are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.anyField = New System.Collections.Generic.List(Of System.Xml.XmlNode)
        End Sub

        ''' <summary>
        ''' Order 0 puts this element ahead of the Any content at Order 1. Once one member of a
        ''' class carries Order, XmlSerializer requires the other element members of that class to
        ''' carry it as well.
        ''' </summary>
        <XmlElementAttribute(DataType:="integer", Order:=0)> _
        Public Property HMACOutputLength() As String
            Get
                Return Me.hMACOutputLengthField
            End Get
            Set(value As String)
                Me.hMACOutputLengthField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlText and XmlAnyElement together make this member mixed content: text nodes and
        ''' unknown child elements are kept here as XmlNode entries in the order they appear in the
        ''' document.
        ''' </summary>
        <XmlTextAttribute(), XmlAnyElementAttribute(Order:=1)> _
        Public Property Any() As System.Collections.Generic.List(Of System.Xml.XmlNode)
            Get
                Return Me.anyField
            End Get
            Set(value As System.Collections.Generic.List(Of System.Xml.XmlNode))
                Me.anyField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of the element rather than as a child element; a Nothing value
        ''' leaves the attribute out of the output.
        ''' </summary>
        <XmlAttributeAttribute(DataType:="anyURI")> _
        Public Property Algorithm() As String
            Get
                Return Me.algorithmField
            End Get
            Set(value As String)
                Me.algorithmField = value
            End Set
        End Property

        ''' <summary>
        ''' One instance serves every SignatureMethodType object. Building an XmlSerializer
        ''' generates mapping code, so caching it avoids repeating that cost on each call.
        ''' </summary>
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer


        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                ' The serializer is created only on the first access; every later access returns
                ' the cached instance.
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(SignatureMethodType))
                End If
                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' Serializes this instance into an in-memory stream and reads the bytes back as one
        ''' string, which is the full XML text with its declaration.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim stringWriter As System.IO.StreamReader = Nothing
            Dim memory As System.IO.MemoryStream = Nothing
            Try
                memory = New System.IO.MemoryStream
                Serializer.Serialize(memory, Me)
                ' Serializing leaves the stream position at the end, so it must be moved back to
                ' the start; without this, ReadToEnd would return an empty string.
                memory.Seek(0, System.IO.SeekOrigin.Begin)
                stringWriter = New System.IO.StreamReader(memory)
                ' Assigning to the function name sets the return value, and the Finally block
                ' disposes the reader and the stream only after the text has been captured.
                Serialize = stringWriter.ReadToEnd
            Finally
                If (Not stringWriter Is Nothing) Then
                    stringWriter.Dispose()
                End If
                If (Not memory Is Nothing) Then
                    memory.Dispose()
                End If
            End Try
        End Function


        ''' <summary>
        ''' Clears both out parameters first. On failure obj stays Nothing and exception holds the
        ''' error; on success exception stays Nothing. Every exception type is caught, including
        ''' malformed XML and a Nothing argument.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As SignatureMethodType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = SignatureMethodType.Deserialize(xml)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Calls the three-argument overload and discards the exception detail, so callers learn
        ''' only success or failure.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As SignatureMethodType) As Boolean
            Dim Exception As System.Exception = Nothing
            Return SignatureMethodType.Deserialize(xml, obj, Exception)
        End Function


        ''' <summary>
        ''' Parses through an XmlReader over a StringReader. An empty string, or a root element that
        ''' the serializer does not map to this class, makes it throw InvalidOperationException; a
        ''' Nothing string fails in the StringReader constructor.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String) As SignatureMethodType
            Dim stringReader As System.IO.StringReader = Nothing
            Try
                stringReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(stringReader)), SignatureMethodType)
            Finally
                If (Not stringReader Is Nothing) Then
                    stringReader.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Boolean form of SaveToFile. Instead of throwing, it returns False and puts the error in
        ''' the out parameter, for example when the target directory does not exist.
        ''' </summary>
        Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Serializes before the file is opened, so a serialization failure leaves any existing
        ''' file untouched. CreateText then creates the file, or overwrites it if it exists, and
        ''' writes UTF-8 text.
        ''' </summary>
        Public Overridable Sub SaveToFile(ByVal fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try
                Dim xmlString As String = Serialize()
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)

                streamWriter = xmlFile.CreateText()
                ' WriteLine adds a line terminator after the XML, so the file holds the serialized
                ' text followed by one newline.
                streamWriter.WriteLine(xmlString)
                streamWriter.Close()
            Finally
                ' Disposes the writer if WriteLine or Close throws; after a normal Close, this
                ' Dispose has no further effect.
                If (Not streamWriter Is Nothing) Then
                    streamWriter.Dispose()
                End If
            End Try
        End Sub


        ''' <summary>
        ''' Works like the Deserialize wrapper: obj and exception are reset, then a missing file, a
        ''' read error or bad XML all come back as False with the exception filled in.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As SignatureMethodType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = SignatureMethodType.LoadFromFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Drops the exception detail and returns only the success flag, with obj set on success.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As SignatureMethodType) As Boolean
            Dim Exception As System.Exception = Nothing

            Return SignatureMethodType.LoadFromFile(fileName, obj, Exception)
        End Function

        ''' <summary>
        ''' Reads the whole file into a string and closes it before parsing, so the file is no
        ''' longer open while Deserialize runs. FileMode.Open makes a missing file throw
        ''' FileNotFoundException instead of creating one.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String) As SignatureMethodType
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                ' StreamReader assumes UTF-8 unless the file starts with a byte order mark, which
                ' fits the UTF-8 text that SaveToFile writes.
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close()
                file.Close()

                Return SignatureMethodType.Deserialize(xmlString)
            Finally
                ' Releases the stream and reader when reading throws before the explicit Close
                ' calls; on the normal path these calls act on objects already closed.
                If (Not file Is Nothing) Then
                    file.Dispose()
                End If
                If (Not sr Is Nothing) Then
                    sr.Dispose()
                End If
            End Try
        End Function
    End Class

    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), SerializableAttribute(), _
    DesignerCategoryAttribute("code"), XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Partial Public Class ReferenceType

        ''' <summary>
        ''' Transform entries, written in list order inside one Transforms wrapper element; the
        ''' constructor creates this list empty.
        ''' </summary>
        Private transformsField As System.Collections.Generic.List(Of TransformType)

        ''' <summary>
        ''' Created by the constructor, so a new reference already writes a DigestMethod element
        ''' before its Algorithm is set.
        ''' </summary>
        Private digestMethodField As DigestMethodType

        ''' <summary>
        ''' Raw digest bytes; the serializer converts them to base64 text on output and back to
        ''' bytes on input.
        ''' </summary>
        Private digestValueField() As Byte

        Private idField As String

        Private uRIField As String

        Private typeField As String

        ''' <summary>
        ''' Prepares the nested DigestMethod and an empty Transforms list so callers can fill them
        ''' in place; DigestValue, Id, URI and Type start as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.digestMethodField = New DigestMethodType()
            Me.transformsField = New System.Collections.Generic.List(Of TransformType)
        End Sub

        ''' <summary>
        ''' XmlArray writes one Transforms element with a Transform child for each list entry. Order
        ''' 0 places it before DigestMethod and DigestValue.
        ''' </summary>
        <XmlArrayAttribute(Order:=0), XmlArrayItemAttribute("Transform", IsNullable:=False)> _
        Public Property Transforms() As System.Collections.Generic.List(Of TransformType)
            Get
                Return Me.transformsField
            End Get
            Set(value As System.Collections.Generic.List(Of TransformType))
                Me.transformsField = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the nested object itself, not a copy made by this property; setting it to Nothing
        ''' drops the DigestMethod element from the output.
        ''' </summary>
        <XmlElementAttribute(Order:=1)> _
        Public Property DigestMethod() As DigestMethodType
            Get
                Return Me.digestMethodField
            End Get
            Set(value As DigestMethodType)
                Me.digestMethodField = value
            End Set
        End Property

        ''' <summary>
        ''' For example, the bytes 1, 2 and 3 are written as the element text AQID, and reading AQID
        ''' gives back those three bytes.
        ''' </summary>
        <XmlElementAttribute(DataType:="base64Binary", Order:=2)> _
        Public Property DigestValue() As Byte()
            Get
                Return Me.digestValueField
            End Get
            Set(value() As Byte)
                Me.digestValueField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as the Id attribute with the xs:ID type; Nothing omits the attribute.
        ''' </summary>
        <XmlAttributeAttribute(DataType:="ID")> _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as the URI attribute; a Nothing value leaves it out, while an empty string
        ''' writes an attribute with no content.
        ''' </summary>
        <XmlAttributeAttribute(DataType:="anyURI")> _
        Public Property URI() As String
            Get
                Return Me.uRIField
            End Get
            Set(value As String)
                Me.uRIField = value
            End Set
        End Property

        ''' <summary>
        ''' The Type attribute, handled the same way as URI.
        ''' </summary>
        <XmlAttributeAttribute(DataType:="anyURI")> _
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set(value As String)
                Me.typeField = value
            End Set
        End Property

        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer


        ''' <summary>
        ''' The ReferenceType serializer also maps the nested TransformType and DigestMethodType
        ''' members, so it does not go through those classes' own cached serializers.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ReferenceType))
                End If
                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' Because the serializer walks the whole object graph, the output contains the Transforms,
        ''' DigestMethod and DigestValue children nested inside the reference element.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim stringWriter As System.IO.StreamReader = Nothing
            Dim memory As System.IO.MemoryStream = Nothing
            Try
                memory = New System.IO.MemoryStream
                Serializer.Serialize(memory, Me)
                ' Without moving back to position 0, the reader would start at the end of the
                ' written bytes and produce an empty result.
                memory.Seek(0, System.IO.SeekOrigin.Begin)
                stringWriter = New System.IO.StreamReader(memory)
                Serialize = stringWriter.ReadToEnd
            Finally
                If (Not stringWriter Is Nothing) Then
                    stringWriter.Dispose()
                End If
                If (Not memory Is Nothing) Then
                    memory.Dispose()
                End If
            End Try
        End Function


        ''' <summary>
        ''' Returns False with the caught exception instead of throwing; obj is reset first, so a
        ''' failed call never leaves a stale object in it.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ReferenceType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = ReferenceType.Deserialize(xml)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Shortcut overload for callers that need only the success flag.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ReferenceType) As Boolean
            Dim Exception As System.Exception = Nothing
            Return ReferenceType.Deserialize(xml, obj, Exception)
        End Function


        ''' <summary>
        ''' The cast cannot fail for a document the serializer accepts, because this serializer only
        ''' builds ReferenceType objects; a document it rejects throws before the cast is reached.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String) As ReferenceType
            Dim stringReader As System.IO.StringReader = Nothing
            Try
                stringReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(stringReader)), ReferenceType)
            Finally
                If (Not stringReader Is Nothing) Then
                    stringReader.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Non-throwing wrapper around the Sub overload below; exception is Nothing whenever True
        ''' is returned.
        ''' </summary>
        Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The XML string is built before the file is touched, so the file is created or
        ''' overwritten only after serialization succeeds.
        ''' </summary>
        Public Overridable Sub SaveToFile(ByVal fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try
                Dim xmlString As String = Serialize()
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)

                streamWriter = xmlFile.CreateText()
                streamWriter.WriteLine(xmlString)
                streamWriter.Close()
            Finally
                If (Not streamWriter Is Nothing) Then
                    streamWriter.Dispose()
                End If
            End Try
        End Sub


        ''' <summary>
        ''' Converts any failure of the throwing LoadFromFile, whether the file is missing, cannot
        ''' be read or holds bad XML, into False with the exception stored.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ReferenceType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = ReferenceType.LoadFromFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Ignores the error detail and passes back only the success flag.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ReferenceType) As Boolean
            Dim Exception As System.Exception = Nothing

            Return ReferenceType.LoadFromFile(fileName, obj, Exception)
        End Function

        ''' <summary>
        ''' Reads the file fully and closes it before parsing, which keeps the file open only for
        ''' the read.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String) As ReferenceType
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try
                ' FileMode.Open with read access requires the file to exist and never creates or
                ' changes it.
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close()
                file.Close()

                Return ReferenceType.Deserialize(xmlString)
            Finally
                If (Not file Is Nothing) Then
                    file.Dispose()
                End If
                If (Not sr Is Nothing) Then
                    sr.Dispose()
                End If
            End Try
        End Function
    End Class

    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), SerializableAttribute(), _
    DesignerCategoryAttribute("code"), XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Partial Public Class TransformType

        ''' <summary>
        ''' Holds the transform's child elements: XPath children become String entries and any other
        ''' child becomes an XmlElement entry.
        ''' </summary>
        Private itemsField As System.Collections.Generic.List(Of Object)

        ''' <summary>
        ''' Collects the text nodes directly inside the Transform element, kept apart from the child
        ''' elements in Items.
        ''' </summary>
        Private textField As System.Collections.Generic.List(Of String)

        Private algorithmField As String

        ''' <summary>
        ''' Both lists start empty, so Items and Text can be appended to at once; Algorithm stays
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.textField = New System.Collections.Generic.List(Of String)
            Me.itemsField = New System.Collections.Generic.List(Of Object)
        End Sub

        ''' <summary>
        ''' Both attributes share Order 0 because they form one choice. An element named XPath is
        ''' read into a String, and any other element falls to the XmlAnyElement rule. Only String
        ''' and XmlElement entries have a mapping here.
        ''' </summary>
        <XmlAnyElementAttribute(Order:=0), XmlElementAttribute("XPath", GetType(String), Order:=0)> _
        Public Property Items() As System.Collections.Generic.List(Of Object)
            Get
                Return Me.itemsField
            End Get
            Set(value As System.Collections.Generic.List(Of Object))
                Me.itemsField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlText on a list of strings keeps the text nodes of this mixed content as separate
        ''' entries, so text broken up by child elements yields more than one entry.
        ''' </summary>
        <XmlTextAttribute()> _
        Public Property Text() As System.Collections.Generic.List(Of String)
            Get
                Return Me.textField
            End Get
            Set(value As System.Collections.Generic.List(Of String))
                Me.textField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of the Transform element; Nothing omits it.
        ''' </summary>
        <XmlAttributeAttribute(DataType:="anyURI")> _
        Public Property Algorithm() As String
            Get
                Return Me.algorithmField
            End Get
            Set(value As String)
                Me.algorithmField = value
            End Set
        End Property

        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer


        ''' <summary>
        ''' Built on first use and cached for all TransformType objects.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(TransformType))
                End If
                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' Writes Items and Text back into one Transform element as mixed content through the
        ''' cached serializer.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim stringWriter As System.IO.StreamReader = Nothing
            Dim memory As System.IO.MemoryStream = Nothing
            Try
                memory = New System.IO.MemoryStream
                Serializer.Serialize(memory, Me)
                ' Moves back to the start so that ReadToEnd sees the bytes just written.
                memory.Seek(0, System.IO.SeekOrigin.Begin)
                stringWriter = New System.IO.StreamReader(memory)
                Serialize = stringWriter.ReadToEnd
            Finally
                If (Not stringWriter Is Nothing) Then
                    stringWriter.Dispose()
                End If
                If (Not memory Is Nothing) Then
                    memory.Dispose()
                End If
            End Try
        End Function


        ''' <summary>
        ''' Error-capturing form of Deserialize; obj and exception are both cleared first, so
        ''' exactly one of them is set when the call returns.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As TransformType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = TransformType.Deserialize(xml)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Keeps only the Boolean result and the parsed object.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As TransformType) As Boolean
            Dim Exception As System.Exception = Nothing
            Return TransformType.Deserialize(xml, obj, Exception)
        End Function


        ''' <summary>
        ''' Throws on malformed input or on a root element this serializer does not map; the
        ''' StringReader is disposed in either case.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String) As TransformType
            Dim stringReader As System.IO.StringReader = Nothing
            Try
                stringReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(stringReader)), TransformType)
            Finally
                If (Not stringReader Is Nothing) Then
                    stringReader.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Returns True only when the throwing SaveToFile completes; otherwise the exception is
        ''' handed back through the out parameter.
        ''' </summary>
        Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Serialize runs first, then CreateText replaces any existing file with the new XML.
        ''' </summary>
        Public Overridable Sub SaveToFile(ByVal fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try
                Dim xmlString As String = Serialize()
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)

                streamWriter = xmlFile.CreateText()
                streamWriter.WriteLine(xmlString)
                streamWriter.Close()
            Finally
                If (Not streamWriter Is Nothing) Then
                    streamWriter.Dispose()
                End If
            End Try
        End Sub


        ''' <summary>
        ''' Turns every failure of the throwing LoadFromFile into False plus the caught exception.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As TransformType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = TransformType.LoadFromFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Variant that drops the exception and reports only the outcome.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As TransformType) As Boolean
            Dim Exception As System.Exception = Nothing

            Return TransformType.LoadFromFile(fileName, obj, Exception)
        End Function

        ''' <summary>
        ''' Loads the file text in one read, closes it, and only then passes the string to
        ''' Deserialize.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String) As TransformType
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try
                ' Opens an existing file for reading only; a missing path throws
                ' FileNotFoundException, which the Boolean overloads turn into False.
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close()
                file.Close()

                Return TransformType.Deserialize(xmlString)
            Finally
                If (Not file Is Nothing) Then
                    file.Dispose()
                End If
                If (Not sr Is Nothing) Then
                    sr.Dispose()
                End If
            End Try
        End Function
    End Class

    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), SerializableAttribute(), _
    DesignerCategoryAttribute("code"), XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Partial Public Class DigestMethodType


        ''' <summary>
        ''' Mixed-content holder like the one in SignatureMethodType, but here it is the only
        ''' element content, at Order 0.
        ''' </summary>
        Private anyField As System.Collections.Generic.List(Of System.Xml.XmlNode)

        Private algorithmField As String

        ''' <summary>
        ''' Creates the Any list so that nodes can be added at once; Algorithm stays Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.anyField = New System.Collections.Generic.List(Of System.Xml.XmlNode)
        End Sub

        ''' <summary>
        ''' Text and unknown child elements inside DigestMethod are stored here as XmlNode entries
        ''' in document order.
        ''' </summary>
        <XmlTextAttribute(), XmlAnyElementAttribute(Order:=0)> _
        Public Property Any() As System.Collections.Generic.List(Of System.Xml.XmlNode)
            Get
                Return Me.anyField
            End Get
            Set(value As System.Collections.Generic.List(Of System.Xml.XmlNode))
                Me.anyField = value
            End Set
        End Property

        ''' <summary>
        ''' The method identifier, written as an attribute; Nothing omits it.
        ''' </summary>
        <XmlAttributeAttribute(DataType:="anyURI")> _
        Public Property Algorithm() As String
            Get
                Return Me.algorithmField
            End Get
            Set(value As String)
                Me.algorithmField = value
            End Set
        End Property

        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer


        ''' <summary>
        ''' Built the first time it is used and shared by every DigestMethodType.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DigestMethodType))
                End If
                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' Serializes only this element; when it sits inside a ReferenceType, the reference's own
        ''' serializer writes it instead of this method.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim stringWriter As System.IO.StreamReader = Nothing
            Dim memory As System.IO.MemoryStream = Nothing
            Try
                memory = New System.IO.MemoryStream
                Serializer.Serialize(memory, Me)
                ' Moving back to position 0 is required before reading; otherwise nothing is read.
                memory.Seek(0, System.IO.SeekOrigin.Begin)
                stringWriter = New System.IO.StreamReader(memory)
                Serialize = stringWriter.ReadToEnd
            Finally
                If (Not stringWriter Is Nothing) Then
                    stringWriter.Dispose()
                End If
                If (Not memory Is Nothing) Then
                    memory.Dispose()
                End If
            End Try
        End Function


        ''' <summary>
        ''' Catches any exception from Deserialize and reports it through the out parameter, with
        ''' obj left as Nothing on failure.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As DigestMethodType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = DigestMethodType.Deserialize(xml)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Overload without the exception parameter; the error detail is lost.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As DigestMethodType) As Boolean
            Dim Exception As System.Exception = Nothing
            Return DigestMethodType.Deserialize(xml, obj, Exception)
        End Function


        ''' <summary>
        ''' Parses the string with the cached serializer and disposes the StringReader whether
        ''' parsing succeeds or throws.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String) As DigestMethodType
            Dim stringReader As System.IO.StringReader = Nothing
            Try
                stringReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(stringReader)), DigestMethodType)
            Finally
                If (Not stringReader Is Nothing) Then
                    stringReader.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Exception-free form of SaveToFile; exception is set only when False is returned.
        ''' </summary>
        Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A failure in Serialize stops the method before any file is created or overwritten.
        ''' </summary>
        Public Overridable Sub SaveToFile(ByVal fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try
                Dim xmlString As String = Serialize()
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)

                streamWriter = xmlFile.CreateText()
                streamWriter.WriteLine(xmlString)
                streamWriter.Close()
            Finally
                If (Not streamWriter Is Nothing) Then
                    streamWriter.Dispose()
                End If
            End Try
        End Sub


        ''' <summary>
        ''' Resets obj and exception, then maps any load or parse failure to False with the error
        ''' kept.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As DigestMethodType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = DigestMethodType.LoadFromFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns only the success flag; obj is Nothing when it is False.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As DigestMethodType) As Boolean
            Dim Exception As System.Exception = Nothing

            Return DigestMethodType.LoadFromFile(fileName, obj, Exception)
        End Function

        ''' <summary>
        ''' The whole file is read and closed before Deserialize runs, so a parse error does not
        ''' keep the file open.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String) As DigestMethodType
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try
                ' Read-only open of an existing file; a missing path throws here.
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close()
                file.Close()

                Return DigestMethodType.Deserialize(xmlString)
            Finally
                If (Not file Is Nothing) Then
                    file.Dispose()
                End If
                If (Not sr Is Nothing) Then
                    sr.Dispose()
                End If
            End Try
        End Function
    End Class

    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), SerializableAttribute(), _
    DesignerCategoryAttribute("code"), XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Partial Public Class SignatureValueType

        ''' <summary>
        ''' Backs the Id attribute; the constructor leaves it Nothing, so it is omitted until set.
        ''' </summary>
        Private idField As String

        ''' <summary>
        ''' The signature bytes, kept raw; in XML they are the base64 text of the element itself,
        ''' not a child element.
        ''' </summary>
        Private valueField() As Byte

        ''' <summary>
        ''' Nothing to prepare, so both Id and Value start as Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Written as an attribute typed xs:ID; Nothing leaves it out.
        ''' </summary>
        <XmlAttributeAttribute(DataType:="ID")> _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlText with base64Binary makes the element's own text the base64 form of Value; for
        ''' example, the bytes 255 and 0 become /wA=, and reading /wA= gives those two bytes back.
        ''' </summary>
        <XmlTextAttribute(DataType:="base64Binary")> _
        Public Property Value() As Byte()
            Get
                Return Me.valueField
            End Get
            Set(value() As Byte)
                Me.valueField = value
            End Set
        End Property

        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer


        ''' <summary>
        ''' Cached after the first call and shared by every SignatureValueType.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(SignatureValueType))
                End If
                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' Writes the element with its Id attribute and base64 text through the cached serializer
        ''' and returns the result as a string.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim stringWriter As System.IO.StreamReader = Nothing
            Dim memory As System.IO.MemoryStream = Nothing
            Try
                memory = New System.IO.MemoryStream
                Serializer.Serialize(memory, Me)
                ' Moving back to the start lets the reader return the bytes the serializer just
                ' wrote.
                memory.Seek(0, System.IO.SeekOrigin.Begin)
                stringWriter = New System.IO.StreamReader(memory)
                Serialize = stringWriter.ReadToEnd
            Finally
                If (Not stringWriter Is Nothing) Then
                    stringWriter.Dispose()
                End If
                If (Not memory Is Nothing) Then
                    memory.Dispose()
                End If
            End Try
        End Function


        ''' <summary>
        ''' Both out parameters are cleared first, so a failure leaves obj as Nothing and stores the
        ''' exception, including errors from invalid base64 text.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As SignatureValueType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = SignatureValueType.Deserialize(xml)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Passes a local variable for the exception and returns only the Boolean.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As SignatureValueType) As Boolean
            Dim Exception As System.Exception = Nothing
            Return SignatureValueType.Deserialize(xml, obj, Exception)
        End Function


        ''' <summary>
        ''' Converts the base64 text back into Value while parsing; malformed XML or an unmapped
        ''' root element throws.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String) As SignatureValueType
            Dim stringReader As System.IO.StringReader = Nothing
            Try
                stringReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(stringReader)), SignatureValueType)
            Finally
                If (Not stringReader Is Nothing) Then
                    stringReader.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Wraps SaveToFile so that an I/O or serialization error becomes False plus the exception.
        ''' </summary>
        Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Serializes before CreateText, so an existing file is replaced only when the XML was
        ''' produced.
        ''' </summary>
        Public Overridable Sub SaveToFile(ByVal fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try
                Dim xmlString As String = Serialize()
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)

                streamWriter = xmlFile.CreateText()
                streamWriter.WriteLine(xmlString)
                streamWriter.Close()
            Finally
                If (Not streamWriter Is Nothing) Then
                    streamWriter.Dispose()
                End If
            End Try
        End Sub


        ''' <summary>
        ''' Any failure of the throwing overload, such as a missing file or bad content, becomes
        ''' False with the exception stored.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As SignatureValueType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = SignatureValueType.LoadFromFile(fileName)
                Return True
            Catch ex As System.Exception
                exception = ex

                Return False
            End Try
        End Function

        ''' <summary>
        ''' Overload that discards the exception and keeps the result flag and the object.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As SignatureValueType) As Boolean
            Dim Exception As System.Exception = Nothing

            Return SignatureValueType.LoadFromFile(fileName, obj, Exception)
        End Function

        ''' <summary>
        ''' Reads and closes the file first, then parses the buffered text with Deserialize.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String) As SignatureValueType
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try
                ' FileMode.Open never creates a file; the path must already exist.
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close()
                file.Close()

                Return SignatureValueType.Deserialize(xmlString)
            Finally
                If (Not file Is Nothing) Then
                    file.Dispose()
                End If
                If (Not sr Is Nothing) Then
                    sr.Dispose()
                End If
            End Try
        End Function
    End Class

    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), SerializableAttribute(), _
     DesignerCategoryAttribute("code"), XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Partial Public Class CanonicalizationMethodType

        ''' <summary>
        ''' Same mixed-content holder as in DigestMethodType: text and unknown child elements of the
        ''' element, in document order.
        ''' </summary>
        Private anyField As System.Collections.Generic.List(Of System.Xml.XmlNode)

        Private algorithmField As String

        ''' <summary>
        ''' The Any list is created here so it is never Nothing on a new object; Algorithm starts as
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.anyField = New System.Collections.Generic.List(Of System.Xml.XmlNode)
        End Sub

        ''' <summary>
        ''' The only element content, at Order 0; everything inside the element that is not an
        ''' attribute ends up here.
        ''' </summary>
        <XmlTextAttribute(), XmlAnyElementAttribute(Order:=0)> _
        Public Property Any() As System.Collections.Generic.List(Of System.Xml.XmlNode)
            Get
                Return Me.anyField
            End Get
            Set(value As System.Collections.Generic.List(Of System.Xml.XmlNode))
                Me.anyField = value
            End Set
        End Property

        ''' <summary>
        ''' The method identifier, written as an attribute; Nothing leaves it out.
        ''' </summary>
        <XmlAttributeAttribute(DataType:="anyURI")> _
        Public Property Algorithm() As String
            Get
                Return Me.algorithmField
            End Get
            Set(value As String)
                Me.algorithmField = value
            End Set
        End Property

        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer


        ''' <summary>
        ''' Lazily builds the serializer for this class and reuses it on every later call.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get

                If (sSerializer Is Nothing) Then

                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(CanonicalizationMethodType))

                End If

                Return sSerializer
            End Get
        End Property

        ''' <summary>
        ''' Produces this element alone as a full XML document through the cached serializer.
        ''' </summary>
        Public Overridable Function Serialize() As String

            Dim stringWriter As System.IO.StreamReader = Nothing
            Dim memory As System.IO.MemoryStream = Nothing

            Try

                memory = New System.IO.MemoryStream
                Serializer.Serialize(memory, Me)
                ' The serializer leaves the stream at its end; moving back to 0 is what lets
                ' ReadToEnd return the text.
                memory.Seek(0, System.IO.SeekOrigin.Begin)
                stringWriter = New System.IO.StreamReader(memory)

                Serialize = stringWriter.ReadToEnd

            Finally

                If (Not stringWriter Is Nothing) Then

                    stringWriter.Dispose()

                End If

                If (Not memory Is Nothing) Then

                    memory.Dispose()

                End If

            End Try

        End Function

        ''' <summary>
        ''' Gives back False and the caught exception in place of a throw; obj is Nothing whenever
        ''' the call fails.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As CanonicalizationMethodType, ByRef exception As System.Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = CanonicalizationMethodType.Deserialize(xml)
                Return True
            Catch ex As System.Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Needs only the flag; the bracketed local just collects the exception detail, which is
        ''' then discarded.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As CanonicalizationMethodType) As Boolean
            Dim [Exception] As System.Exception = Nothing
            Return CanonicalizationMethodType.Deserialize(xml, obj, [Exception])
        End Function

        ''' <summary>
        ''' Builds the object from an XML string; input that is empty, malformed or rooted at an
        ''' element this serializer does not map throws.
        ''' </summary>
        Public Shared Function Deserialize(ByVal xml As String) As CanonicalizationMethodType

            Dim stringReader As System.IO.StringReader = Nothing
            Try

                stringReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(stringReader)), CanonicalizationMethodType)

            Finally

                If (Not stringReader Is Nothing) Then

                    stringReader.Dispose()

                End If

            End Try

        End Function

        ''' <summary>
        ''' Non-throwing save; True means the Sub overload finished writing the file.
        ''' </summary>
        Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean

            exception = Nothing
            Try

                SaveToFile(fileName)
                Return True

            Catch ex As System.Exception

                exception = ex
                Return False

            End Try

        End Function

        ''' <summary>
        ''' Serialize runs before the file is opened, so a failure there leaves an existing file as
        ''' it was.
        ''' </summary>
        Public Overridable Sub SaveToFile(ByVal fileName As String)

            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try

                Dim xmlString As String = Serialize()
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)

                ' Creates the file, or overwrites it if it exists, and writes the XML as UTF-8
                ' followed by a newline.
                streamWriter = xmlFile.CreateText()
                streamWriter.WriteLine(xmlString)
                streamWriter.Close()

            Finally

                If (Not streamWriter Is Nothing) Then

                    streamWriter.Dispose()

                End If

            End Try

        End Sub

        ''' <summary>
        ''' Clears obj and exception, then reports any load or parse error as False with the
        ''' exception kept.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As CanonicalizationMethodType, ByRef exception As System.Exception) As Boolean

            exception = Nothing
            obj = Nothing
            Try

                obj = CanonicalizationMethodType.LoadFromFile(fileName)
                Return True

            Catch ex As System.Exception

                exception = ex

                Return False

            End Try

        End Function

        ''' <summary>
        ''' Returns only the success flag from the three-argument overload.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As CanonicalizationMethodType) As Boolean

            Dim [Exception] As System.Exception = Nothing

            Return CanonicalizationMethodType.LoadFromFile(fileName, obj, [Exception])

        End Function

        ''' <summary>
        ''' Reads the file fully, closes it, then parses the text; the Finally block covers the path
        ''' where reading throws.
        ''' </summary>
        Public Shared Function LoadFromFile(ByVal fileName As String) As CanonicalizationMethodType

            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try

                ' Requires an existing file opened with read access; a missing path throws
                ' FileNotFoundException.
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close()
                file.Close()

                Return CanonicalizationMethodType.Deserialize(xmlString)

            Finally

                ' Disposes the stream and reader after a failed read; after the normal Close
                ' calls, disposing them again has no effect.
                If (Not file Is Nothing) Then

                    file.Dispose()

                End If

                If (Not sr Is Nothing) Then

                    sr.Dispose()

                End If

            End Try

        End Function

    End Class

End Namespace
