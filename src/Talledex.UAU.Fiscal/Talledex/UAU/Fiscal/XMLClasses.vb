Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace Global.Talledex.UAU.Fiscal
    '''<summary>
    '''Assinatura digital XML
    '''</summary>
    <Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), _
     DesignerCategory("code"), _
     XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class RetrievalMethodType
#Region "Attributes"

        '''<summary>
        '''Transformações a aplicar sobre os dados
        '''</summary>
        <XmlArray(Order:=0), XmlArrayItem("Transform", IsNullable:=False)> _
        Public Property Transforms() As List(Of TransformType)
            Get
                ' Written as a Transforms wrapper with one Transform child per entry. IsNullable
                ' is False, so Nothing entries are left out rather than written as nil elements.
                Return Me.transformsField
            End Get
            Set(value As List(Of TransformType))
                Me.transformsField = value
            End Set
        End Property
        Private transformsField As List(Of TransformType)
        '''<summary>
        '''URI
        '''</summary>
        <XmlAttribute(DataType:="anyURI")> _
        Public Property URI() As String
            Get
                Return Me.uRIField
            End Get
            Set(value As String)
                Me.uRIField = value
            End Set
        End Property
        Private uRIField As String
        '''<summary>
        '''Type
        '''</summary>
        <XmlAttribute(DataType:="anyURI")> _
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set(value As String)
                Me.typeField = value
            End Set
        End Property
        Private typeField As String

#End Region

        ''' <summary>
        ''' Starting with an empty list means an untouched instance writes an empty Transforms
        ''' element. Set the property to Nothing to leave the element out.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.transformsField = New List(Of TransformType)()
        End Sub

#Region "Serialize/Deserialize"

        ' ''' <summary>
        ' ''' Serialize object to a XML string
        ' ''' </summary>
        ' ''' <returns>XML string with object state</returns>
        Public Overridable Function Serialize() As String
            ' Writes through the shared serializer into memory and reads the bytes back as text.
            ' The result begins with an XML declaration and is indented, so it is not byte-equal
            ' to a compact form of the same data.
            Dim Reader As IO.StreamReader = Nothing
            Dim Stream As IO.MemoryStream = Nothing
            Try
                Stream = New IO.MemoryStream()
                Serializer.Serialize(Stream, Me)
                ' The write leaves the position at the end of the stream. Without this rewind
                ' ReadToEnd would return an empty string.
                Stream.Seek(0, IO.SeekOrigin.Begin)
                ' The reader decodes as UTF-8, which is the encoding the serializer uses when it
                ' writes to a stream.
                Reader = New IO.StreamReader(Stream)
                Return Reader.ReadToEnd()
            Finally
                ' Disposing the reader also closes the stream, so the Dispose below only matters
                ' when the reader was never created.
                If (Not (Reader) Is Nothing) Then
                    CType(Reader, IDisposable).Dispose()
                End If
                If (Not (Stream) Is Nothing) Then
                    CType(Stream, IDisposable).Dispose()
                End If
            End Try
        End Function
        ' ''' <summary>
        ' ''' Deserialize object from a XML string
        ' ''' </summary>
        ' ''' <param name="xml">XML string</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data is stored into Object, 'False' in case of error.</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As RetrievalMethodType, ByRef exception As Exception) As Boolean
            ' Both outputs are cleared first. On failure obj is Nothing and exception holds the
            ' cause; on success exception stays Nothing.
            exception = Nothing
            obj = Nothing
            Try
                obj = Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As RetrievalMethodType) As Boolean
            ' The exception is discarded, so callers of this overload only learn success or
            ' failure.
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As RetrievalMethodType
            ' Throws on malformed XML, on a root element this type does not map, and when xml is
            ' Nothing. The reader uses default settings, so a document with a DOCTYPE is rejected.
            Dim Str As IO.StringReader = Nothing
            Try
                Str = New IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(Str)), RetrievalMethodType)
            Finally
                If (Not (Str) Is Nothing) Then
                    CType(Str, IDisposable).Dispose()
                End If
            End Try
        End Function

        ' ''' <summary>
        ' ''' Serializes current object to a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to write</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the Object state is saved into a XML file, 'False' in case of error.</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            ' Wraps SaveToFile(fileName). That Sub is Overridable, so an override changes what
            ' this wrapper does too.
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Overridable Sub SaveToFile(fileName As String)
            Dim writer As IO.StreamWriter = Nothing
            Try
                ' Serializing before the file is opened means a serialization failure leaves any
                ' existing file untouched.
                Dim xml = Serialize()
                Dim XmlInfo As IO.FileInfo = New IO.FileInfo(fileName)
                ' CreateText creates the file, or truncates an existing one, and writes UTF-8. The
                ' directory must already exist.
                writer = XmlInfo.CreateText
                ' WriteLine adds a line break after the XML, so the file is one line break longer
                ' than the Serialize result.
                writer.WriteLine(xml)
                ' Close flushes the text. The Dispose in Finally only matters when an exception
                ' came before this line.
                writer.Close()
            Finally
                If (Not (writer) Is Nothing) Then
                    CType(writer, IDisposable).Dispose()
                End If
            End Try
        End Sub

        ' ''' <summary>
        ' ''' Deserializes workflow from a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to read</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data file is loaded into Object, 'False' in case of error.</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As RetrievalMethodType, ByRef exception As Exception) As Boolean
            ' Same contract as the string overload: obj is Nothing and exception is set on any
            ' failure, including a missing file.
            exception = Nothing
            obj = Nothing
            Try
                obj = LoadFromFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The exception is discarded, so callers of this overload only learn success or failure.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As RetrievalMethodType) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function

        ''' <summary>
        ''' Throws FileNotFoundException when the file is absent. The file is opened read-only and
        ''' is never created here.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String) As RetrievalMethodType
            Dim file As IO.FileStream = Nothing
            Dim sr As IO.StreamReader = Nothing
            Try
                file = New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                sr = New IO.StreamReader(file)
                ' The whole file is read and both handles are closed before parsing, so the file
                ' is not held open while the serializer runs. The reader honours a byte-order mark
                ' and otherwise decodes UTF-8.
                Dim xmlString = sr.ReadToEnd()
                sr.Close()
                file.Close()
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    CType(file, IDisposable).Dispose()
                End If
                If (Not (sr) Is Nothing) Then
                    CType(sr, IDisposable).Dispose()
                End If
            End Try
        End Function

#End Region

        '''<summary>
        '''Serializador
        '''</summary>
        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                ' Built on first access and then reused, because constructing an XmlSerializer
                ' generates code and is costly. It is bound to RetrievalMethodType, so a subclass
                ' instance passed to Serialize is rejected unless the subclass overrides
                ' Serialize.
                If (sSerializer Is Nothing) Then
                    sSerializer = New XmlSerializer(GetType(RetrievalMethodType))
                End If
                Return sSerializer
            End Get
        End Property
        Private Shared sSerializer As XmlSerializer

    End Class
    ''' <summary>
    ''' SPKISexp children are decoded from base64 into Byte() arrays. Any other child element is
    ''' kept as an XmlElement through XmlAnyElement. The string and file members follow the same
    ''' contract as in RetrievalMethodType.
    ''' </summary>
    <Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), _
   DesignerCategory("code"), _
   XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class SPKIDataType
#Region "Attributes"

        '''<summary>
        '''Items
        '''</summary>
        <XmlAnyElement(Order:=0), XmlElement("SPKISexp", GetType(Byte()), DataType:="base64Binary", Order:=0)> _
        Public Property Items() As List(Of Object)
            Get
                ' Entries are either Byte() for SPKISexp or XmlElement for anything else. A value
                ' of another type cannot be written.
                Return Me.itemsField
            End Get
            Set(value As List(Of Object))
                Me.itemsField = value
            End Set
        End Property
        Private itemsField As List(Of Object)


#End Region

        Public Sub New()
            MyBase.New()
            ' A new instance has no items, so it writes an element with no children.
            Me.itemsField = New List(Of Object)()
        End Sub

#Region "Serialize/Deserialize"

        ' ''' <summary>
        ' ''' Serialize object to a XML string
        ' ''' </summary>
        ' ''' <returns>XML string with object state</returns>
        Public Overridable Function Serialize() As String
            Dim Reader As IO.StreamReader = Nothing
            Dim Stream As IO.MemoryStream = Nothing
            Try
                Stream = New IO.MemoryStream()
                Serializer.Serialize(Stream, Me)
                ' Same rewind as in RetrievalMethodType: without it the returned string would be
                ' empty.
                Stream.Seek(0, IO.SeekOrigin.Begin)
                Reader = New IO.StreamReader(Stream)
                Return Reader.ReadToEnd()
            Finally
                If (Not (Reader) Is Nothing) Then
                    CType(Reader, IDisposable).Dispose()
                End If
                If (Not (Stream) Is Nothing) Then
                    CType(Stream, IDisposable).Dispose()
                End If
            End Try
        End Function
        ' ''' <summary>
        ' ''' Deserialize object from a XML string
        ' ''' </summary>
        ' ''' <param name="xml">XML string</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data is stored into Object, 'False' in case of error.</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As SPKIDataType, ByRef exception As Exception) As Boolean
            ' On failure obj is Nothing and exception holds the cause.
            exception = Nothing
            obj = Nothing
            Try
                obj = Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As SPKIDataType) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As SPKIDataType
            Dim Str As IO.StringReader = Nothing
            Try
                Str = New IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(Str)), SPKIDataType)
            Finally
                If (Not (Str) Is Nothing) Then
                    CType(Str, IDisposable).Dispose()
                End If
            End Try
        End Function

        ' ''' <summary>
        ' ''' Serializes current object to a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to write</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the Object state is saved into a XML file, 'False' in case of error.</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Overridable Sub SaveToFile(fileName As String)
            Dim writer As IO.StreamWriter = Nothing
            Try
                ' Serialized before the file is opened, so a failure leaves any existing file as
                ' it was.
                Dim xml = Serialize()
                Dim XmlInfo As IO.FileInfo = New IO.FileInfo(fileName)
                writer = XmlInfo.CreateText
                writer.WriteLine(xml)
                writer.Close()
            Finally
                If (Not (writer) Is Nothing) Then
                    CType(writer, IDisposable).Dispose()
                End If
            End Try
        End Sub

        ' ''' <summary>
        ' ''' Deserializes workflow from a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to read</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data file is loaded into Object, 'False' in case of error.</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As SPKIDataType, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = LoadFromFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As SPKIDataType) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As SPKIDataType
            Dim file As IO.FileStream = Nothing
            Dim sr As IO.StreamReader = Nothing
            Try
                file = New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                sr = New IO.StreamReader(file)
                Dim xmlString = sr.ReadToEnd()
                sr.Close()
                file.Close()
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    CType(file, IDisposable).Dispose()
                End If
                If (Not (sr) Is Nothing) Then
                    CType(sr, IDisposable).Dispose()
                End If
            End Try
        End Function

#End Region

        '''<summary>
        '''Serializador
        '''</summary>
        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    ' Bound to SPKIDataType only; a subclass instance is rejected unless the
                    ' subclass overrides Serialize.
                    sSerializer = New XmlSerializer(GetType(SPKIDataType))
                End If
                Return sSerializer
            End Get
        End Property
        Private Shared sSerializer As XmlSerializer

    End Class
    ''' <summary>
    ''' Holds the certificate data of a signature key. The string and file members follow the same
    ''' contract as in RetrievalMethodType.
    ''' </summary>
    <Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), _
   DesignerCategory("code"), _
   XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class X509DataType
#Region "Attributes"

        '''<summary>
        '''Items
        '''</summary>
        <XmlAnyElement(Order:=0),
        XmlElement("X509CRL", GetType(Byte()), DataType:="base64Binary", Order:=0),
        XmlElement("X509Certificate", GetType(Byte()), DataType:="base64Binary", Order:=0),
        XmlElement("X509IssuerSerial", GetType(X509IssuerSerialType), Order:=0),
        XmlElement("X509SKI", GetType(Byte()), DataType:="base64Binary", Order:=0),
        XmlElement("X509SubjectName", GetType(String), Order:=0),
        XmlChoiceIdentifier("ItemsElementName")> _
        Public Property Items() As List(Of Object)
            Get
                ' Items and ItemsElementName run in parallel: entry i of ItemsElementName names
                ' the element written for Items(i). Three names share the Byte() type, so the
                ' element name cannot be inferred from the value alone.
                Return Me.itemsField
            End Get
            Set(value As List(Of Object))
                Me.itemsField = value
            End Set
        End Property
        Private itemsField As List(Of Object)
        '''<summary>
        '''ItemsElementName
        '''</summary>
        <XmlElement("ItemsElementName", Order:=1),
        XmlIgnore()> _
        Public Property ItemsElementName() As List(Of ItemsChoiceType)
            Get
                ' XmlIgnore keeps this list out of the XML. On read it is filled alongside Items.
                ' Before a write it must have the same count and order as Items.
                Return Me.itemsElementNameField
            End Get
            Set(value As List(Of ItemsChoiceType))
                Me.itemsElementNameField = value
            End Set
        End Property
        Private itemsElementNameField As List(Of ItemsChoiceType)


#End Region

        Public Sub New()
            MyBase.New()
            ' Both lists start empty together, so their counts match on a new instance.
            Me.itemsElementNameField = New List(Of ItemsChoiceType)()
            Me.itemsField = New List(Of Object)()
        End Sub

#Region "Serialize/Deserialize"

        ' ''' <summary>
        ' ''' Serialize object to a XML string
        ' ''' </summary>
        ' ''' <returns>XML string with object state</returns>
        Public Overridable Function Serialize() As String
            Dim Reader As IO.StreamReader = Nothing
            Dim Stream As IO.MemoryStream = Nothing
            Try
                Stream = New IO.MemoryStream()
                Serializer.Serialize(Stream, Me)
                ' Same rewind as in RetrievalMethodType: without it the returned string would be
                ' empty.
                Stream.Seek(0, IO.SeekOrigin.Begin)
                Reader = New IO.StreamReader(Stream)
                Return Reader.ReadToEnd()
            Finally
                If (Not (Reader) Is Nothing) Then
                    CType(Reader, IDisposable).Dispose()
                End If
                If (Not (Stream) Is Nothing) Then
                    CType(Stream, IDisposable).Dispose()
                End If
            End Try
        End Function
        ' ''' <summary>
        ' ''' Deserialize object from a XML string
        ' ''' </summary>
        ' ''' <param name="xml">XML string</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data is stored into Object, 'False' in case of error.</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As X509DataType, ByRef exception As Exception) As Boolean
            ' On failure obj is Nothing and exception holds the cause.
            exception = Nothing
            obj = Nothing
            Try
                obj = Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As X509DataType) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As X509DataType
            Dim Str As IO.StringReader = Nothing
            Try
                Str = New IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(Str)), X509DataType)
            Finally
                If (Not (Str) Is Nothing) Then
                    CType(Str, IDisposable).Dispose()
                End If
            End Try
        End Function

        ' ''' <summary>
        ' ''' Serializes current object to a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to write</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the Object state is saved into a XML file, 'False' in case of error.</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Overridable Sub SaveToFile(fileName As String)
            Dim writer As IO.StreamWriter = Nothing
            Try
                ' Serialized before the file is opened, so a failure leaves any existing file as
                ' it was.
                Dim xml = Serialize()
                Dim XmlInfo As IO.FileInfo = New IO.FileInfo(fileName)
                writer = XmlInfo.CreateText
                writer.WriteLine(xml)
                writer.Close()
            Finally
                If (Not (writer) Is Nothing) Then
                    CType(writer, IDisposable).Dispose()
                End If
            End Try
        End Sub

        ' ''' <summary>
        ' ''' Deserializes workflow from a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to read</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data file is loaded into Object, 'False' in case of error.</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As X509DataType, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = LoadFromFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As X509DataType) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As X509DataType
            Dim file As IO.FileStream = Nothing
            Dim sr As IO.StreamReader = Nothing
            Try
                file = New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                sr = New IO.StreamReader(file)
                Dim xmlString = sr.ReadToEnd()
                sr.Close()
                file.Close()
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    CType(file, IDisposable).Dispose()
                End If
                If (Not (sr) Is Nothing) Then
                    CType(sr, IDisposable).Dispose()
                End If
            End Try
        End Function

#End Region

        '''<summary>
        '''Serializador
        '''</summary>
        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    ' Bound to X509DataType only; a subclass instance is rejected unless the
                    ' subclass overrides Serialize.
                    sSerializer = New XmlSerializer(GetType(X509DataType))
                End If
                Return sSerializer
            End Get
        End Property
        Private Shared sSerializer As XmlSerializer

    End Class
    ''' <summary>
    ''' Has no constructor, so both fields start as Nothing, and a Nothing element is omitted on
    ''' write. The string and file members follow the same contract as in RetrievalMethodType.
    ''' </summary>
    <Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), _
   DesignerCategory("code"), _
   XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class X509IssuerSerialType
#Region "Attributes"

        '''<summary>
        '''X509IssuerName
        '''</summary>
        <XmlElement(Order:=0)> _
        Public Property X509IssuerName() As String
            Get
                ' Written first because of Order 0. The XML element name is taken from the
                ' property name.
                Return Me.x509IssuerNameField
            End Get
            Set(value As String)
                Me.x509IssuerNameField = value
            End Set
        End Property
        Private x509IssuerNameField As String
        '''<summary>
        '''X509SerialNumber
        '''</summary>
        <XmlElement(DataType:="integer", Order:=1)> _
        Public Property X509SerialNumber() As String
            Get
                ' Held as a String, so serial numbers beyond the range of Long keep every digit.
                ' The schema type integer allows only an optional sign followed by decimal digits.
                Return Me.x509SerialNumberField
            End Get
            Set(value As String)
                Me.x509SerialNumberField = value
            End Set
        End Property
        Private x509SerialNumberField As String

#End Region
#Region "Serialize/Deserialize"

        ' ''' <summary>
        ' ''' Serialize object to a XML string
        ' ''' </summary>
        ' ''' <returns>XML string with object state</returns>
        Public Overridable Function Serialize() As String
            Dim Reader As IO.StreamReader = Nothing
            Dim Stream As IO.MemoryStream = Nothing
            Try
                Stream = New IO.MemoryStream()
                Serializer.Serialize(Stream, Me)
                ' Same rewind as in RetrievalMethodType: without it the returned string would be
                ' empty.
                Stream.Seek(0, IO.SeekOrigin.Begin)
                Reader = New IO.StreamReader(Stream)
                Return Reader.ReadToEnd()
            Finally
                If (Not (Reader) Is Nothing) Then
                    CType(Reader, IDisposable).Dispose()
                End If
                If (Not (Stream) Is Nothing) Then
                    CType(Stream, IDisposable).Dispose()
                End If
            End Try
        End Function
        ' ''' <summary>
        ' ''' Deserialize object from a XML string
        ' ''' </summary>
        ' ''' <param name="xml">XML string</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data is stored into Object, 'False' in case of error.</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As X509IssuerSerialType, ByRef exception As Exception) As Boolean
            ' On failure obj is Nothing and exception holds the cause.
            exception = Nothing
            obj = Nothing
            Try
                obj = Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As X509IssuerSerialType) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As X509IssuerSerialType
            Dim Str As IO.StringReader = Nothing
            Try
                Str = New IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(Str)), X509IssuerSerialType)
            Finally
                If (Not (Str) Is Nothing) Then
                    CType(Str, IDisposable).Dispose()
                End If
            End Try
        End Function

        ' ''' <summary>
        ' ''' Serializes current object to a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to write</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the Object state is saved into a XML file, 'False' in case of error.</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Overridable Sub SaveToFile(fileName As String)
            Dim writer As IO.StreamWriter = Nothing
            Try
                ' Serialized before the file is opened, so a failure leaves any existing file as
                ' it was.
                Dim xml = Serialize()
                Dim XmlInfo As IO.FileInfo = New IO.FileInfo(fileName)
                writer = XmlInfo.CreateText
                writer.WriteLine(xml)
                writer.Close()
            Finally
                If (Not (writer) Is Nothing) Then
                    CType(writer, IDisposable).Dispose()
                End If
            End Try
        End Sub

        ' ''' <summary>
        ' ''' Deserializes workflow from a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to read</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data file is loaded into Object, 'False' in case of error.</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As X509IssuerSerialType, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = LoadFromFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As X509IssuerSerialType) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As X509IssuerSerialType
            Dim file As IO.FileStream = Nothing
            Dim sr As IO.StreamReader = Nothing
            Try
                file = New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                sr = New IO.StreamReader(file)
                Dim xmlString = sr.ReadToEnd()
                sr.Close()
                file.Close()
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    CType(file, IDisposable).Dispose()
                End If
                If (Not (sr) Is Nothing) Then
                    CType(sr, IDisposable).Dispose()
                End If
            End Try
        End Function

#End Region

        '''<summary>
        '''Serializador
        '''</summary>
        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    ' Bound to X509IssuerSerialType only; a subclass instance is rejected unless
                    ' the subclass overrides Serialize.
                    sSerializer = New XmlSerializer(GetType(X509IssuerSerialType))
                End If
                Return sSerializer
            End Get
        End Property
        Private Shared sSerializer As XmlSerializer

    End Class
    ''' <summary>
    ''' Free-form content carrier for a signature. The string and file members follow the same
    ''' contract as in RetrievalMethodType.
    ''' </summary>
    <Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), _
   DesignerCategory("code"), _
   XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Class ObjectType
#Region "Attributes"

        '''<summary>
        '''Any
        '''</summary>
        <XmlAnyElement(Order:=0), _
            XmlText()> _
        Public Property Any() As List(Of System.Xml.XmlNode)
            Get
                ' Child elements and text both land in this list, in document order. XmlAnyElement
                ' takes the elements and XmlText takes the text nodes.
                Return Me.anyField
            End Get
            Set(value As List(Of System.Xml.XmlNode))
                Me.anyField = value
            End Set
        End Property
        Private anyField As List(Of System.Xml.XmlNode)
        '''<summary>
        '''Id
        '''</summary>
        <XmlAttribute(DataType:="ID")> _
        Public Property Id() As String
            Get
                ' The schema type is ID, which requires an XML name that does not start with a
                ' digit. It must also be unique within the document.
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property
        Private idField As String
        '''<summary>
        '''MimeType
        '''</summary>
        <XmlAttribute()> _
        Public Property MimeType() As String
            Get
                Return Me.mimeTypeField
            End Get
            Set(value As String)
                Me.mimeTypeField = value
            End Set
        End Property
        Private mimeTypeField As String
        '''<summary>
        '''Encoding
        '''</summary>
        <XmlAttribute(DataType:="anyURI")> _
        Public Property Encoding() As String
            Get
                Return Me.encodingField
            End Get
            Set(value As String)
                Me.encodingField = value
            End Set
        End Property
        Private encodingField As String


#End Region

        Public Sub New()
            MyBase.New()
            ' A new instance has no content, so it writes an empty element carrying only the
            ' attributes that are set.
            Me.anyField = New List(Of System.Xml.XmlNode)()
        End Sub

#Region "Serialize/Deserialize"

        ' ''' <summary>
        ' ''' Serialize object to a XML string
        ' ''' </summary>
        ' ''' <returns>XML string with object state</returns>
        Public Overridable Function Serialize() As String
            Dim Reader As IO.StreamReader = Nothing
            Dim Stream As IO.MemoryStream = Nothing
            Try
                Stream = New IO.MemoryStream()
                Serializer.Serialize(Stream, Me)
                ' Same rewind as in RetrievalMethodType: without it the returned string would be
                ' empty.
                Stream.Seek(0, IO.SeekOrigin.Begin)
                Reader = New IO.StreamReader(Stream)
                Return Reader.ReadToEnd()
            Finally
                If (Not (Reader) Is Nothing) Then
                    CType(Reader, IDisposable).Dispose()
                End If
                If (Not (Stream) Is Nothing) Then
                    CType(Stream, IDisposable).Dispose()
                End If
            End Try
        End Function
        ' ''' <summary>
        ' ''' Deserialize object from a XML string
        ' ''' </summary>
        ' ''' <param name="xml">XML string</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data is stored into Object, 'False' in case of error.</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As ObjectType, ByRef exception As Exception) As Boolean
            ' On failure obj is Nothing and exception holds the cause.
            exception = Nothing
            obj = Nothing
            Try
                obj = Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As ObjectType) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As ObjectType
            Dim Str As IO.StringReader = Nothing
            Try
                Str = New IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(Str)), ObjectType)
            Finally
                If (Not (Str) Is Nothing) Then
                    CType(Str, IDisposable).Dispose()
                End If
            End Try
        End Function

        ' ''' <summary>
        ' ''' Serializes current object to a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to write</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the Object state is saved into a XML file, 'False' in case of error.</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Overridable Sub SaveToFile(fileName As String)
            Dim writer As IO.StreamWriter = Nothing
            Try
                ' Serialized before the file is opened, so a failure leaves any existing file as
                ' it was.
                Dim xml = Serialize()
                Dim XmlInfo As IO.FileInfo = New IO.FileInfo(fileName)
                writer = XmlInfo.CreateText
                writer.WriteLine(xml)
                writer.Close()
            Finally
                If (Not (writer) Is Nothing) Then
                    CType(writer, IDisposable).Dispose()
                End If
            End Try
        End Sub

        ' ''' <summary>
        ' ''' Deserializes workflow from a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to read</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data file is loaded into Object, 'False' in case of error.</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As ObjectType, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = LoadFromFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As ObjectType) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As ObjectType
            Dim file As IO.FileStream = Nothing
            Dim sr As IO.StreamReader = Nothing
            Try
                file = New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                sr = New IO.StreamReader(file)
                Dim xmlString = sr.ReadToEnd()
                sr.Close()
                file.Close()
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    CType(file, IDisposable).Dispose()
                End If
                If (Not (sr) Is Nothing) Then
                    CType(sr, IDisposable).Dispose()
                End If
            End Try
        End Function

#End Region

        '''<summary>
        '''Serializador
        '''</summary>
        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    ' Bound to ObjectType only; a subclass instance is rejected unless the
                    ' subclass overrides Serialize.
                    sSerializer = New XmlSerializer(GetType(ObjectType))
                End If
                Return sSerializer
            End Get
        End Property
        Private Shared sSerializer As XmlSerializer

    End Class

    ''' <summary>
    ''' Cancelamento da nota
    ''' </summary>
    <System.SerializableAttribute(), _
        System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
        System.ComponentModel.DesignerCategoryAttribute("code"),
        System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.abrasf.org.br/nfse.xsd"), _
        System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=True)> _
    Public Class tcCancelamentoNfse

        ''' <summary>
        ''' The root element sits in the ABRASF namespace. It holds Confirmacao, then Signature in
        ''' the xmldsig namespace, plus the versao attribute.
        ''' </summary>
        Private confirmacaoField As tcConfirmacaoCancelamento

        Private signatureField As SignatureType

        Private versaoField As String

        ''' <summary>
        ''' Shared by every instance and built on first use by the Serializer property.
        ''' </summary>
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer

        Public Sub New()
            MyBase.New()
            ' Both children are created up front, so an untouched instance writes a Signature and
            ' a Confirmacao element rather than omitting them.
            Me.signatureField = New SignatureType()
            Me.confirmacaoField = New tcConfirmacaoCancelamento()
        End Sub

        ''' <summary>
        ''' Informações de confirmação do cancelamento 
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property Confirmacao() As tcConfirmacaoCancelamento
            Get
                Return Me.confirmacaoField
            End Get
            Set(value As tcConfirmacaoCancelamento)
                Me.confirmacaoField = value
            End Set
        End Property

        ''' <summary>
        ''' Order fixes Confirmacao before Signature. Once one element member carries Order, every
        ''' element member added here must carry one too, or the serializer refuses the type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#", Order:=1)> _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set(value As SignatureType)
                Me.signatureField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of the root. Left as Nothing, it is omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set(value As String)
                Me.versaoField = value
            End Set
        End Property

#Region "Serialize/Deserialize"

        ' ''' <summary>
        ' ''' Serialize object to a XML string
        ' ''' </summary>
        ' ''' <returns>XML string with object state</returns>
        Public Overridable Function Serialize() As String
            Dim Reader As IO.StreamReader = Nothing
            Dim Stream As IO.MemoryStream = Nothing
            Try
                Stream = New IO.MemoryStream()
                ' The Signature element is written as part of this text, together with the rest of
                ' the record.
                Serializer.Serialize(Stream, Me)
                ' Same rewind as in RetrievalMethodType: without it the returned string would be
                ' empty.
                Stream.Seek(0, IO.SeekOrigin.Begin)
                Reader = New IO.StreamReader(Stream)
                Return Reader.ReadToEnd()
            Finally
                If (Not (Reader) Is Nothing) Then
                    CType(Reader, IDisposable).Dispose()
                End If
                If (Not (Stream) Is Nothing) Then
                    CType(Stream, IDisposable).Dispose()
                End If
            End Try
        End Function
        ' ''' <summary>
        ' ''' Deserialize object from a XML string
        ' ''' </summary>
        ' ''' <param name="xml">XML string</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data is stored into Object, 'False' in case of error.</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As tcCancelamentoNfse, ByRef exception As Exception) As Boolean
            ' On failure obj is Nothing and exception holds the cause.
            exception = Nothing
            obj = Nothing
            Try
                obj = Deserialize(xml)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function Deserialize(xml As String, ByRef obj As tcCancelamentoNfse) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function

        Public Shared Function Deserialize(xml As String) As tcCancelamentoNfse
            Dim Str As IO.StringReader = Nothing
            Try
                Str = New IO.StringReader(xml)
                ' The root must be tcCancelamentoNfse in the ABRASF namespace, as declared by
                ' XmlRoot. Any other root throws.
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(Str)), tcCancelamentoNfse)
            Finally
                If (Not (Str) Is Nothing) Then
                    CType(Str, IDisposable).Dispose()
                End If
            End Try
        End Function


        ' ''' <summary>
        ' ''' Serializes current object to a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to write</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the Object state is saved into a XML file, 'False' in case of error.</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try
                SaveToFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Overridable Sub SaveToFile(fileName As String)
            Dim writer As IO.StreamWriter = Nothing
            Try
                ' Serialized before the file is opened, so a failure leaves any existing file as
                ' it was.
                Dim xml = Serialize()
                Dim XmlInfo As IO.FileInfo = New IO.FileInfo(fileName)
                writer = XmlInfo.CreateText
                ' A line break follows the XML, so the file is one line break longer than the
                ' Serialize result.
                writer.WriteLine(xml)
                writer.Close()
            Finally
                If (Not (writer) Is Nothing) Then
                    CType(writer, IDisposable).Dispose()
                End If
            End Try
        End Sub

        ' ''' <summary>
        ' ''' Deserializes workflow from a XML file
        ' ''' </summary>
        ' ''' <param name="fileName">XML file name path to read</param>
        ' ''' <param name="obj">Object to store the XML data</param>
        ' ''' <param name="exception">Exception object in case of error</param>
        ' ''' <returns>Return 'True' if the XML data file is loaded into Object, 'False' in case of error.</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcCancelamentoNfse, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try
                obj = LoadFromFile(fileName)
                Return True
            Catch ex As Exception
                exception = ex
                Return False
            End Try
        End Function

        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcCancelamentoNfse) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function

        Public Shared Function LoadFromFile(fileName As String) As tcCancelamentoNfse
            Dim file As IO.FileStream = Nothing
            Dim sr As IO.StreamReader = Nothing
            Try
                ' Opened read-only. A missing file throws FileNotFoundException, which the Boolean
                ' overload turns into a False result.
                file = New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                sr = New IO.StreamReader(file)
                Dim xmlString = sr.ReadToEnd()
                sr.Close()
                file.Close()
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    CType(file, IDisposable).Dispose()
                End If
                If (Not (sr) Is Nothing) Then
                    CType(sr, IDisposable).Dispose()
                End If
            End Try
        End Function

#End Region

        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    ' Bound to tcCancelamentoNfse only; a subclass instance is rejected unless the
                    ' subclass overrides Serialize.
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(tcCancelamentoNfse))
                End If
                Return sSerializer
            End Get
        End Property


    End Class
End Namespace
