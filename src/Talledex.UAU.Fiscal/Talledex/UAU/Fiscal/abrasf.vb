' Maps NFS-e cancellation and substitution records to classes that XmlSerializer turns into XML
' and back, with every root bound to the NFS-e schema namespace. The types nest. A cancellation
' confirmation holds a request, the request holds an info block and a digital signature, and the
' info block holds the identification of one invoice. A substitution holds its own info block and
' a list of signatures. Each class carries the same helpers: a lazily built shared serializer,
' Serialize to a string, Deserialize from a string, and SaveToFile and LoadFromFile, which go
' through those two string methods. Each throwing helper has Boolean overloads that catch the
' exception and hand it back by reference.
Option Strict Off
Option Explicit On


Namespace Global.Talledex.UAU.Fiscal
    
    ''' <summary>
    ''' Holds a cancellation request in Pedido, a DataHora timestamp and an Id attribute. Its
    ''' constructor fills Pedido with an empty request, so a fresh instance serializes the whole
    ''' nested request chain instead of leaving it out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=true)>  _
    Public Class tcConfirmacaoCancelamento
        
        ''' <summary>
        ''' Created in the constructor. Assigning Nothing through the property makes the serializer
        ''' leave the Pedido element out on output. A document without Pedido deserializes with this
        ''' field still holding the constructor's empty request, because the serializer only sets
        ''' members whose elements it finds.
        ''' </summary>
        Private pedidoField As tcPedidoCancelamento
        
        ''' <summary>
        ''' Date is a value type, so DataHora is always written. An instance whose DataHora was
        ''' never set serializes the Date default, midnight of 1 January of year 1.
        ''' </summary>
        Private dataHoraField As Date
        
        ''' <summary>
        ''' Written as the Id attribute of the root element; while it is Nothing the attribute is
        ''' not written at all.
        ''' </summary>
        Private idField As String
        
        Public Sub New()
            MyBase.New
            Me.pedidoField = New tcPedidoCancelamento()
        End Sub
        
        ''' <summary>
        ''' Order fixes the element sequence, putting Pedido before DataHora. Once one
        ''' element-mapped member of a class carries an Order, XmlSerializer requires all of them to
        ''' carry one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Pedido() As tcPedidoCancelamento
            Get
                Return Me.pedidoField
            End Get
            Set
                Me.pedidoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property DataHora() As Date
            Get
                Return Me.dataHoraField
            End Get
            Set
                Me.dataHoraField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' One serializer per class, shared by every instance and built on first use. Building an
        ''' XmlSerializer for a type is costly, while one instance can be reused for every call.
        ''' </summary>
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer
        
        ''' <summary>
        ''' Built for this exact type, so it reads and writes only a root element named
        ''' tcConfirmacaoCancelamento, because the root attribute gives no other element name.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(tcConfirmacaoCancelamento))
                End If
                Return sSerializer
            End Get
        End Property
        
        ''' <summary>
        ''' Serializes into a memory buffer, rewinds it and decodes the bytes back into a string.
        ''' The result is a complete XML document with its declaration, and SaveToFile writes
        ''' exactly this text.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim xmlReader As System.IO.StreamReader = Nothing
            Dim memStream As System.IO.MemoryStream = Nothing
            Try 
                memStream = New System.IO.MemoryStream
                Serializer.Serialize(memStream, Me)
                ' Serializing leaves the stream position at its end; without rewinding to zero,
                ' ReadToEnd would return an empty string.
                memStream.Seek(0, System.IO.SeekOrigin.Begin)
                xmlReader = New System.IO.StreamReader(memStream)
                Return xmlReader.ReadToEnd
            Finally
                ' Disposing the reader also closes the memory stream it wraps, so the second
                ' Dispose below runs on a closed stream, which Stream treats as a no-op.
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
                If (Not (memStream) Is Nothing) Then
                    memStream.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' Both outputs are cleared before the attempt, so on failure obj is Nothing and exception
        ''' holds what Deserialize threw. Examples are an ArgumentNullException for a Nothing
        ''' string, or the serializer's InvalidOperationException for malformed XML or an unexpected
        ''' root element.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As tcConfirmacaoCancelamento, ByRef exception As Exception) As Boolean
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
        
        ''' <summary>
        ''' Same as the overload above, but the exception is dropped, so the caller learns only True
        ''' or False.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As tcConfirmacaoCancelamento) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        ''' <summary>
        ''' Throwing form: wraps the string in a StringReader and an XmlReader and casts the result.
        ''' The root must be tcConfirmacaoCancelamento in the NFS-e namespace. Because the root is
        ''' declared nullable, a root marked xsi:nil comes back as Nothing rather than an instance.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As tcConfirmacaoCancelamento
            Dim xmlReader As System.IO.StringReader = Nothing
            Try 
                xmlReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(xmlReader)), tcConfirmacaoCancelamento)
            Finally
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' Boolean wrapper around SaveToFile. It catches every exception, whether it comes from
        ''' serializing, from the path or from the disk, and reports it through the exception
        ''' argument.
        ''' </summary>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try 
                Me.SaveToFile(fileName)
                Return True
            Catch e As Exception
                exception = e
                Return False
            End Try
        End Function
        
        ''' <summary>
        ''' Serializes before touching the disk, so if serialization throws, no file is created or
        ''' truncated. CreateText then creates or overwrites the file as UTF-8 text, and WriteLine
        ''' adds a line break after the document.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try 
                Dim xmlString As String = Me.Serialize
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)
                streamWriter = xmlFile.CreateText
                streamWriter.WriteLine(xmlString)
                streamWriter.Close
            Finally
                ' After the explicit Close this Dispose does nothing. When writing throws before
                ' Close, this Dispose is what releases the file handle.
                If (Not (streamWriter) Is Nothing) Then
                    streamWriter.Dispose
                End If
            End Try
        End Sub
        
        ''' <summary>
        ''' Loading counterpart of the Boolean Deserialize. On failure obj stays Nothing and
        ''' exception is set, for example to a FileNotFoundException when the path does not exist.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcConfirmacaoCancelamento, ByRef exception As Exception) As Boolean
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
        ''' Discards the exception, so a missing file and malformed XML both show up only as False.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcConfirmacaoCancelamento) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        ''' <summary>
        ''' Opens an existing file read-only; FileMode.Open throws instead of creating a missing
        ''' file. It reads all the text and closes both objects before parsing, so the file is not
        ''' held open during Deserialize. Parse errors propagate unchanged.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String) As tcConfirmacaoCancelamento
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try 
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close
                file.Close
                Return Deserialize(xmlString)
            Finally
                ' These run after the explicit closes as no-ops. If reading throws, they are what
                ' release the stream and the handle.
                If (Not (file) Is Nothing) Then
                    file.Dispose
                End If
                If (Not (sr) Is Nothing) Then
                    sr.Dispose
                End If
            End Try
        End Function
    End Class
    
    ''' <summary>
    ''' A cancellation request: an info block followed by a signature. The constructor creates both,
    ''' so a new request serializes with the info block and a Signature element built from a default
    ''' SignatureType unless the caller replaces or clears it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=true)>  _
    Public Class tcPedidoCancelamento
        
        Private infPedidoCancelamentoField As tcInfPedidoCancelamento
        
        ''' <summary>
        ''' Mapped into the XML digital signature namespace rather than the NFS-e one. On reading,
        ''' only a Signature element in that namespace fills this field.
        ''' </summary>
        Private signatureField As SignatureType
        
        Public Sub New()
            MyBase.New
            ' Both children are created here, so code can fill nested values straight away without
            ' first assigning the child objects.
            Me.signatureField = New SignatureType()
            Me.infPedidoCancelamentoField = New tcInfPedidoCancelamento()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property InfPedidoCancelamento() As tcInfPedidoCancelamento
            Get
                Return Me.infPedidoCancelamentoField
            End Get
            Set
                Me.infPedidoCancelamentoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element namespace differs from the class's own, and Order 1 writes Signature after
        ''' the info block.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", Order:=1)>  _
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Separate from the confirmation's serializer, so each class pays the cost of building its
        ''' own serializer once.
        ''' </summary>
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer
        
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(tcPedidoCancelamento))
                End If
                Return sSerializer
            End Get
        End Property
        
        ''' <summary>
        ''' The request is written with its class name as the root, so the output is a standalone
        ''' document. It is not the Pedido element as it appears inside a confirmation, because the
        ''' names differ.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim xmlReader As System.IO.StreamReader = Nothing
            Dim memStream As System.IO.MemoryStream = Nothing
            Try 
                memStream = New System.IO.MemoryStream
                Serializer.Serialize(memStream, Me)
                memStream.Seek(0, System.IO.SeekOrigin.Begin)
                xmlReader = New System.IO.StreamReader(memStream)
                Return xmlReader.ReadToEnd
            Finally
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
                If (Not (memStream) Is Nothing) Then
                    memStream.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' On failure obj is Nothing and exception holds the cause; the two outputs are never both
        ''' set.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As tcPedidoCancelamento, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function Deserialize(xml As String, ByRef obj As tcPedidoCancelamento) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        ''' <summary>
        ''' Accepts only a root named tcPedidoCancelamento. A Pedido element cut out of a
        ''' confirmation is rejected, since its element name does not match.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As tcPedidoCancelamento
            Dim xmlReader As System.IO.StringReader = Nothing
            Try 
                xmlReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(xmlReader)), tcPedidoCancelamento)
            Finally
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
            End Try
        End Function
        
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try 
                Me.SaveToFile(fileName)
                Return True
            Catch e As Exception
                exception = e
                Return False
            End Try
        End Function
        
        ''' <summary>
        ''' Same write order as the confirmation: serialize first, then create or overwrite the
        ''' file, so a serialization error leaves an existing file intact.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try 
                Dim xmlString As String = Me.Serialize
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)
                streamWriter = xmlFile.CreateText
                streamWriter.WriteLine(xmlString)
                streamWriter.Close
            Finally
                If (Not (streamWriter) Is Nothing) Then
                    streamWriter.Dispose
                End If
            End Try
        End Sub
        
        ''' <summary>
        ''' Clears obj before loading, so a caller reusing a variable never keeps a stale request
        ''' after a failed load.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcPedidoCancelamento, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcPedidoCancelamento) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        ''' <summary>
        ''' Reads the whole file into memory, releases it, then parses the text with
        ''' Deserialize(String).
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String) As tcPedidoCancelamento
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try 
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close
                file.Close
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    file.Dispose
                End If
                If (Not (sr) Is Nothing) Then
                    sr.Dispose
                End If
            End Try
        End Function
    End Class
    
    ''' <summary>
    ''' Cancellation info block: the invoice identification, an optional cancellation code and an Id
    ''' attribute. Whether the code is written depends on its Specified companion flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=true)>  _
    Public Class tcInfPedidoCancelamento
        
        Private identificacaoNfseField As tcIdentificacaoNfse
        
        ''' <summary>
        ''' SByte holds -128 through 127. A code outside that range in incoming XML makes
        ''' deserialization fail.
        ''' </summary>
        Private codigoCancelamentoField As SByte
        
        ''' <summary>
        ''' XmlSerializer finds this flag by the Specified naming rule. CodigoCancelamento is
        ''' written only when the flag is True, and the flag is set True on reading when the element
        ''' is present. For example, setting CodigoCancelamento to 1 while the flag stays False
        ''' serializes no CodigoCancelamento element at all.
        ''' </summary>
        Private codigoCancelamentoFieldSpecified As Boolean
        
        Private idField As String
        
        ''' <summary>
        ''' Only the identification is created. The code starts at 0 with its flag False, and Id
        ''' starts as Nothing, so neither is written until set.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.identificacaoNfseField = New tcIdentificacaoNfse()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IdentificacaoNfse() As tcIdentificacaoNfse
            Get
                Return Me.identificacaoNfseField
            End Get
            Set
                Me.identificacaoNfseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The Order still holds when the flag is False: the element is left out and the following
        ''' positions are unaffected.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property CodigoCancelamento() As SByte
            Get
                Return Me.codigoCancelamentoField
            End Get
            Set
                Me.codigoCancelamentoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag from becoming an element of its own, while the serializer still
        ''' consults it for CodigoCancelamento.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CodigoCancelamentoSpecified() As Boolean
            Get
                Return Me.codigoCancelamentoFieldSpecified
            End Get
            Set
                Me.codigoCancelamentoFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Id is written as an attribute only when it is not Nothing; it has no place in the
        ''' element Order sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer
        
        ''' <summary>
        ''' Shared serializer for this class, created on first use.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(tcInfPedidoCancelamento))
                End If
                Return sSerializer
            End Get
        End Property
        
        ''' <summary>
        ''' A fresh instance serializes with an empty identification, an Id attribute only if set,
        ''' and no code element.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim xmlReader As System.IO.StreamReader = Nothing
            Dim memStream As System.IO.MemoryStream = Nothing
            Try 
                memStream = New System.IO.MemoryStream
                Serializer.Serialize(memStream, Me)
                memStream.Seek(0, System.IO.SeekOrigin.Begin)
                xmlReader = New System.IO.StreamReader(memStream)
                Return xmlReader.ReadToEnd
            Finally
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
                If (Not (memStream) Is Nothing) Then
                    memStream.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' Catches every deserialization error and returns it, leaving obj Nothing.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As tcInfPedidoCancelamento, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function Deserialize(xml As String, ByRef obj As tcInfPedidoCancelamento) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        ''' <summary>
        ''' After reading, CodigoCancelamentoSpecified tells whether the document carried a code. A
        ''' code of 0 with the flag False means the element was absent.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As tcInfPedidoCancelamento
            Dim xmlReader As System.IO.StringReader = Nothing
            Try 
                xmlReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(xmlReader)), tcInfPedidoCancelamento)
            Finally
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
            End Try
        End Function
        
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try 
                Me.SaveToFile(fileName)
                Return True
            Catch e As Exception
                exception = e
                Return False
            End Try
        End Function
        
        ''' <summary>
        ''' When CodigoCancelamentoSpecified is False the file holds no code element, even if
        ''' CodigoCancelamento has a non-zero value.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try 
                Dim xmlString As String = Me.Serialize
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)
                streamWriter = xmlFile.CreateText
                streamWriter.WriteLine(xmlString)
                streamWriter.Close
            Finally
                If (Not (streamWriter) Is Nothing) Then
                    streamWriter.Dispose
                End If
            End Try
        End Sub
        
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcInfPedidoCancelamento, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcInfPedidoCancelamento) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        ''' <summary>
        ''' The file must hold a tcInfPedidoCancelamento root. The text is read fully, the file is
        ''' closed, and then Deserialize parses it.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String) As tcInfPedidoCancelamento
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try 
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close
                file.Close
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    file.Dispose
                End If
                If (Not (sr) Is Nothing) Then
                    sr.Dispose
                End If
            End Try
        End Function
    End Class
    
    ''' <summary>
    ''' Identifies one invoice by number, CPF/CNPJ holder, municipal registration and municipality
    ''' code, written in that order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=true)>  _
    Public Class tcIdentificacaoNfse
        
        ''' <summary>
        ''' A String mapped to the schema nonNegativeInteger type, so the number is kept as text
        ''' with no numeric range of its own. Nothing leaves the Numero element out.
        ''' </summary>
        Private numeroField As String
        
        Private cpfCnpjField As tcCpfCnpj
        
        ''' <summary>
        ''' Plain text. While it is Nothing, InscricaoMunicipal is left out of the XML.
        ''' </summary>
        Private inscricaoMunicipalField As String
        
        ''' <summary>
        ''' An Integer with no Specified flag, so CodigoMunicipio is always written, as 0 when never
        ''' set.
        ''' </summary>
        Private codigoMunicipioField As Integer
        
        ''' <summary>
        ''' Only CpfCnpj is created. Numero and InscricaoMunicipal start as Nothing and are omitted
        ''' until assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.cpfCnpjField = New tcCpfCnpj()
        End Sub
        
        ''' <summary>
        ''' Orders 0 through 3 fix the element sequence as Numero, CpfCnpj, InscricaoMunicipal and
        ''' then CodigoMunicipio.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=0)>  _
        Public Property Numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property CpfCnpj() As tcCpfCnpj
            Get
                Return Me.cpfCnpjField
            End Get
            Set
                Me.cpfCnpjField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property InscricaoMunicipal() As String
            Get
                Return Me.inscricaoMunicipalField
            End Get
            Set
                Me.inscricaoMunicipalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property CodigoMunicipio() As Integer
            Get
                Return Me.codigoMunicipioField
            End Get
            Set
                Me.codigoMunicipioField = value
            End Set
        End Property
        
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer
        
        ''' <summary>
        ''' Built once for tcIdentificacaoNfse and reused by every later call to Serialize and
        ''' Deserialize.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(tcIdentificacaoNfse))
                End If
                Return sSerializer
            End Get
        End Property
        
        ''' <summary>
        ''' Serializes the identification as its own root, tcIdentificacaoNfse, and not under the
        ''' element name it has inside the info block.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim xmlReader As System.IO.StreamReader = Nothing
            Dim memStream As System.IO.MemoryStream = Nothing
            Try 
                memStream = New System.IO.MemoryStream
                Serializer.Serialize(memStream, Me)
                memStream.Seek(0, System.IO.SeekOrigin.Begin)
                xmlReader = New System.IO.StreamReader(memStream)
                Return xmlReader.ReadToEnd
            Finally
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
                If (Not (memStream) Is Nothing) Then
                    memStream.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' Resets both outputs first, then reports success or the caught exception.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As tcIdentificacaoNfse, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function Deserialize(xml As String, ByRef obj As tcIdentificacaoNfse) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        ''' <summary>
        ''' Elements missing from the XML keep their constructor values: CodigoMunicipio reads back
        ''' as 0 and CpfCnpj as the empty instance.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As tcIdentificacaoNfse
            Dim xmlReader As System.IO.StringReader = Nothing
            Try 
                xmlReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(xmlReader)), tcIdentificacaoNfse)
            Finally
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
            End Try
        End Function
        
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try 
                Me.SaveToFile(fileName)
                Return True
            Catch e As Exception
                exception = e
                Return False
            End Try
        End Function
        
        ''' <summary>
        ''' Writes the serialized text plus a trailing line break, replacing any existing file at
        ''' that path.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try 
                Dim xmlString As String = Me.Serialize
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)
                streamWriter = xmlFile.CreateText
                streamWriter.WriteLine(xmlString)
                streamWriter.Close
            Finally
                If (Not (streamWriter) Is Nothing) Then
                    streamWriter.Dispose
                End If
            End Try
        End Sub
        
        ''' <summary>
        ''' Any failure, from opening the file through parsing, becomes False with the exception
        ''' returned.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcIdentificacaoNfse, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcIdentificacaoNfse) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        ''' <summary>
        ''' Fails with FileNotFoundException for a missing path before any parsing is attempted.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String) As tcIdentificacaoNfse
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try 
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close
                file.Close
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    file.Dispose
                End If
                If (Not (sr) Is Nothing) Then
                    sr.Dispose
                End If
            End Try
        End Function
    End Class
    
    ''' <summary>
    ''' A substitution record: an info block, any number of signatures and a versao attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=true)>  _
    Public Class tcSubstituicaoNfse
        
        Private substituicaoNfseField As tcInfSubstituicaoNfse
        
        ''' <summary>
        ''' The property carries XmlElement rather than XmlArray, so the list maps to repeated
        ''' Signature elements side by side with no wrapper element. An empty list writes none.
        ''' </summary>
        Private signatureField As System.Collections.Generic.List(Of SignatureType)
        
        Private versaoField As String
        
        ''' <summary>
        ''' The list starts empty so callers can Add signatures straight away. On reading, each
        ''' Signature element found is appended to it.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.signatureField = New System.Collections.Generic.List(Of SignatureType)
            Me.substituicaoNfseField = New tcInfSubstituicaoNfse()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property SubstituicaoNfse() As tcInfSubstituicaoNfse
            Get
                Return Me.substituicaoNfseField
            End Get
            Set
                Me.substituicaoNfseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The explicit name keeps every item's element called Signature in the signature
        ''' namespace, whatever the item count.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Signature", [Namespace]:="http://www.w3.org/2000/09/xmldsig#", Order:=1)>  _
        Public Property Signature() As System.Collections.Generic.List(Of SignatureType)
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An attribute of schema type token. While it is Nothing it is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>  _
        Public Property versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
        
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer
        
        ''' <summary>
        ''' Shared serializer for the substitution type, created once on first access.
        ''' </summary>
        Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(tcSubstituicaoNfse))
                End If
                Return sSerializer
            End Get
        End Property
        
        ''' <summary>
        ''' Writes the info block and then one Signature element per list item, in list order.
        ''' </summary>
        Public Overridable Function Serialize() As String
            Dim xmlReader As System.IO.StreamReader = Nothing
            Dim memStream As System.IO.MemoryStream = Nothing
            Try 
                memStream = New System.IO.MemoryStream
                Serializer.Serialize(memStream, Me)
                memStream.Seek(0, System.IO.SeekOrigin.Begin)
                xmlReader = New System.IO.StreamReader(memStream)
                Return xmlReader.ReadToEnd
            Finally
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
                If (Not (memStream) Is Nothing) Then
                    memStream.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' On failure obj is Nothing, so no partly read substitution reaches the caller.
        ''' </summary>
        Public Shared Function Deserialize(xml As String, ByRef obj As tcSubstituicaoNfse, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function Deserialize(xml As String, ByRef obj As tcSubstituicaoNfse) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        ''' <summary>
        ''' The root must be tcSubstituicaoNfse. Signatures come back in document order in the list.
        ''' </summary>
        Public Shared Function Deserialize(xml As String) As tcSubstituicaoNfse
            Dim xmlReader As System.IO.StringReader = Nothing
            Try 
                xmlReader = New System.IO.StringReader(xml)
                Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(xmlReader)), tcSubstituicaoNfse)
            Finally
                If (Not (xmlReader) Is Nothing) Then
                    xmlReader.Dispose
                End If
            End Try
        End Function
        
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try 
                Me.SaveToFile(fileName)
                Return True
            Catch e As Exception
                exception = e
                Return False
            End Try
        End Function
        
        ''' <summary>
        ''' Serializes first and writes only on success, so a failed serialization leaves an
        ''' existing file intact.
        ''' </summary>
        Public Overridable Sub SaveToFile(fileName As String)
            Dim streamWriter As System.IO.StreamWriter = Nothing
            Try 
                Dim xmlString As String = Me.Serialize
                Dim xmlFile As System.IO.FileInfo = New System.IO.FileInfo(fileName)
                streamWriter = xmlFile.CreateText
                streamWriter.WriteLine(xmlString)
                streamWriter.Close
            Finally
                If (Not (streamWriter) Is Nothing) Then
                    streamWriter.Dispose
                End If
            End Try
        End Sub
        
        ''' <summary>
        ''' Returns False with the exception instead of throwing, for missing files and bad content
        ''' alike.
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcSubstituicaoNfse, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As tcSubstituicaoNfse) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        ''' <summary>
        ''' Reads the whole file as text, closes it, then delegates parsing to Deserialize(String).
        ''' </summary>
        Public Shared Function LoadFromFile(fileName As String) As tcSubstituicaoNfse
            Dim file As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try 
                file = New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                sr = New System.IO.StreamReader(file)
                Dim xmlString As String = sr.ReadToEnd
                sr.Close
                file.Close
                Return Deserialize(xmlString)
            Finally
                If (Not (file) Is Nothing) Then
                    file.Dispose
                End If
                If (Not (sr) Is Nothing) Then
                    sr.Dispose
                End If
            End Try
        End Function
    End Class
    
End Namespace
