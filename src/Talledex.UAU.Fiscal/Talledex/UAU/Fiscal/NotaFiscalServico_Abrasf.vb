' Defines XML-serializable data classes for the nfse.xsd namespace and for the XML digital
' signature namespace. The nfse.xsd classes cover service-taker identification, intermediary data
' and identification, and construction-work data; the signature classes cover a signature and its
' signed-info block. Properties over private fields carry XmlElement Order values that fix the
' sequence of child elements, and constructors pre-create nested children so a new tree can be
' filled without null checks. Each class lazily builds one shared XmlSerializer. Serialize and
' Deserialize use it, SaveToFile calls Serialize then writes the text, and LoadFromFile reads the
' text then calls Deserialize. Boolean overloads wrap the throwing ones and report failure through
' a ByRef exception.
Imports UAU.Fiscal.WebService,UAU.Base,UAU.TeldeLin,System,System.Collections,System.ComponentModel,System.Data,System.Web,System.Web.Services,System.xml.serialization

Namespace Global.Talledex.UAU.Fiscal
#Region "04_loa (arquivos)/xsd_pars/nfse_v_2.xsd"
    ''' <summary>
    ''' Grupo de identificação de tomador
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=True)>
    Public Class tcIdentificacaoTomador
        ''' <summary>
        ''' The service taker's CPF/CNPJ group. The constructor fills it, and a parsed document that
        ''' lacks the element keeps that empty object, because XmlSerializer builds instances
        ''' through the parameterless constructor; it becomes Nothing only if a caller assigns
        ''' Nothing.
        ''' </summary>
        Private cpfCnpjField As tcCpfCnpj
        ''' <summary>
        ''' Nothing until set. While Nothing, the InscricaoMunicipal element is left out of the
        ''' output; an empty string still writes an empty element.
        ''' </summary>
        Private inscricaoMunicipalField As String
        ''' <summary>
        ''' One serializer for this class, shared by every instance and by the shared Deserialize
        ''' and LoadFromFile methods. It stays Nothing until the Serializer property is first read.
        ''' </summary>
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer

        ''' <summary>
        ''' A public parameterless constructor, which XmlSerializer needs and calls when it reads a
        ''' document into a new object.
        ''' </summary>
        Sub New()
            MyBase.New()
            ' Pre-creating the nested group lets callers fill CpfCnpj on a new object directly. It
            ' also means a CpfCnpj element is written even when none of its values are set.
            Me.cpfCnpjField = New tcCpfCnpj()
        End Sub
        ''' <summary>
        ''' Grupo de identificação do CPF/CNPJ
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CpfCnpj() As tcCpfCnpj
            Get
                ' Returns the stored object itself, not a copy, so changes made through it show up
                ' in the next Serialize call.
                Return Me.cpfCnpjField
            End Get
            Set(value As tcCpfCnpj)
                ' Assigning Nothing drops the CpfCnpj element from the output, since the element
                ' attribute does not mark it nullable.
                Me.cpfCnpjField = value
            End Set
        End Property

        ''' <summary>
        ''' Inscrição Municipal
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property InscricaoMunicipal() As String
            Get
                Return Me.inscricaoMunicipalField
            End Get
            Set(value As String)
                Me.inscricaoMunicipalField = value
            End Set
        End Property

        ' The XmlSerializer factory automatically generates assemblies
        ' That have the same identity If the same instance Is used. The generated assembly
        ' can Then be reused to serialize/deserialize additional instances,
        ' Resulting in a performance gain. However, under .NET, XmlSerializer
        ' caches the factory based On identity, And Not based on instance. As a result, if 
        ' a New instance Is used For Each call; a New assembly will be created, 
        ' regardless of the identical identity.
        Private Shared ReadOnly Property Serializer() As  _
            System.Xml.Serialization.XmlSerializer
            Get
                ' The first read builds the serializer, which is the costly step; every later read
                ' returns that same object, giving the reuse described in the comment above.
                If sSerializer Is Nothing Then
                    sSerializer = _
                      New System.Xml.Serialization.XmlSerializer( _
                        GetType(tcIdentificacaoTomador))
                End If

                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' Turns this object, and every nested object it references, into XML text with this
        ''' class's shared serializer; the serializers of the nested classes are not involved.
        ''' Exceptions raised while serializing reach the caller.
        ''' </summary>
        Overridable Function Serialize() As String

            Dim xml As String = Nothing
            Dim ms As System.IO.MemoryStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ' The output is kept in memory, so nothing touches disk in this method.
                ms = New System.IO.MemoryStream
                tcIdentificacaoTomador.Serializer.Serialize(ms, _
                  Me)
                ' Writing leaves the position at the end of the stream. Rewinding to 0 is what
                ' lets ReadToEnd return the document instead of an empty string.
                ms.Seek(0, System.IO.SeekOrigin.Begin)

                ' NOTE: UTF8Encoding.UTF8.GetString is a black hole
                '       with respect to the encoding declaration
                '       in the XML, e.g. <?xml version="1.0" encoding="ISO8859-1"?>
                '
                '       So... do not assume the output is a pure UTF-8 string
                '            instance.
                '
                sr = New System.IO.StreamReader(ms)
                ' Reads every byte the serializer wrote, so the returned text includes whatever
                ' XML declaration the serializer produced.
                xml = sr.ReadToEnd()
            Finally
                ' Disposing the reader also closes the MemoryStream beneath it, so the Dispose on
                ' the stream that follows has nothing left to release; Dispose tolerates repeated
                ' calls.
                If sr IsNot Nothing Then sr.Dispose()
                If ms IsNot Nothing Then ms.Dispose()

            End Try

            ' Reached only when serialization succeeded; failures propagate instead, so this
            ' method does not hand back Nothing for a failed write.
            Return xml

        End Function

        ''' <summary>
        ''' The non-throwing form. It returns True with obj set and exception Nothing, or False with
        ''' obj Nothing and exception holding the cause, such as malformed XML or a root element
        ''' that belongs to another class.
        ''' </summary>
        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As tcIdentificacaoTomador, ByRef exception As  _
          System.Exception) As Boolean

            ' Clearing both outputs first means a failed call never leaves a value from an earlier
            ' call in the caller's variables.
            exception = Nothing
            obj = Nothing

            Try
                ' Resolves to the single-argument overload below, which throws; the Catch turns
                ' any throw into a False result.
                obj = Deserialize(xml)
                Deserialize = True
            Catch ex As Exception
                exception = ex
                Deserialize = False
            End Try

        End Function

        ''' <summary>
        ''' Same as the overload above, but the exception is discarded, leaving only the True/False
        ''' result and obj.
        ''' </summary>
        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As tcIdentificacaoTomador) As Boolean

            Dim exception As System.Exception = Nothing

            ' The local exception receives the cause and is then dropped; obj is still set to
            ' Nothing on failure.
            Deserialize = Deserialize(xml, obj, exception)

        End Function

        ''' <summary>
        ''' The throwing form that all the other loading paths end in. Passing Nothing as xml makes
        ''' the StringReader constructor throw ArgumentNullException, and an empty or non-XML string
        ''' makes the serializer throw InvalidOperationException.
        ''' </summary>
        Overloads Shared Function _
          Deserialize(ByVal xml As String) _
          As tcIdentificacaoTomador

            Dim sr As System.IO.StringReader = Nothing

            Try
                ' XmlReader.Create wraps this StringReader, so the document is parsed straight
                ' from the string with no intermediate byte stream.
                sr = New System.IO.StringReader(xml)

                ' The root element must carry this class's name in the nfse.xsd namespace. Because
                ' the root is declared nullable, a root marked xsi:nil gives Nothing rather than
                ' an object. The cast matches because the serializer was built for this type.
                Deserialize = CType(Serializer.Deserialize( _
                  System.Xml.XmlReader.Create(sr)), _
                    tcIdentificacaoTomador)

            Finally
                ' Runs on success and on failure, releasing the StringReader before any exception
                ' leaves the method.
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

        ''' <summary>
        ''' The non-throwing save. It returns True when the file was written, otherwise False with
        ''' the caught exception, for example a missing directory or denied access.
        ''' </summary>
        Overridable Overloads Function SaveToFile( _
            ByVal fileName As String, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing

            Try
                ' With a single argument this call resolves to the Sub overload below, not back to
                ' this function.
                SaveToFile(fileName)
                SaveToFile = True
            Catch e As System.Exception
                exception = e
                SaveToFile = False
            End Try

        End Function

        ''' <summary>
        ''' Writes Serialize's text to fileName. FileInfo.CreateText creates the file or overwrites
        ''' an existing one and writes UTF-8, and WriteLine adds a line break after the document.
        ''' </summary>
        Overridable Overloads Sub SaveToFile( _
            ByVal fileName As String)

            Dim sw As System.IO.StreamWriter = Nothing

            Try
                ' Serialization runs before the file is opened, so a serialization failure leaves
                ' any existing file unchanged.
                Dim xml As String = Serialize()

                Dim fi As System.IO.FileInfo = _
                  New System.IO.FileInfo(fileName)

                sw = fi.CreateText()
                sw.WriteLine(xml)
                ' Close flushes the buffered text to disk; the Dispose in Finally covers the case
                ' where writing threw before Close was reached.
                sw.Close()
            Finally
                If sw IsNot Nothing Then sw.Dispose()
            End Try

        End Sub

        ''' <summary>
        ''' The non-throwing load, following the same pattern as Deserialize. It clears both
        ''' outputs, then fills them with either the loaded object or the exception.
        ''' </summary>
        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As tcIdentificacaoTomador, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                obj = LoadFromFile(fileName)
                LoadFromFile = True
            Catch ex As System.Exception
                exception = ex
                LoadFromFile = False
            End Try

        End Function

        ''' <summary>
        ''' Discards the failure cause; use the three-argument overload when the reason matters.
        ''' </summary>
        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As tcIdentificacaoTomador) As Boolean

            Dim exception As System.Exception = Nothing

            LoadFromFile = LoadFromFile(fileName, obj, exception)

        End Function

        ''' <summary>
        ''' Opens an existing file read-only, so a missing file raises FileNotFoundException instead
        ''' of creating one. A file written by SaveToFile round-trips, because its trailing line
        ''' break is whitespace after the root element, which the XML reader accepts.
        ''' </summary>
        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String) _
            As tcIdentificacaoTomador

            Dim fs As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                fs = New System.IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                sr = New System.IO.StreamReader(fs)

                Dim xml As String = sr.ReadToEnd()
                ' Closing before parsing releases the file handle even when Deserialize then
                ' throws on the content.
                sr.Close()
                fs.Close()

                LoadFromFile = Deserialize(xml)
            Finally
                ' On the success path both objects are already closed and these calls do nothing;
                ' on failure they release whichever one was opened.
                If fs IsNot Nothing Then fs.Dispose()
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

    End Class
#End Region
#Region "04_loa (arquivos)/xsd_pars/nfse_v_2.xsd"
    ''' <summary>
    ''' Grupo de identificação de dados do intermediário do serviço
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=True)>
    Public Class tcDadosIntermediario
        ''' <summary>
        ''' The intermediary's identification group. The constructor fills it, and
        ''' tcIdentificacaoIntermediario in turn creates its own CpfCnpj, so on a new instance
        ''' IdentificacaoIntermediario.CpfCnpj is ready to fill.
        ''' </summary>
        Private identificacaoIntermediarioField As tcIdentificacaoIntermediario
        ''' <summary>
        ''' Company name as free text; left out of the output while Nothing.
        ''' </summary>
        Private razaoSocialField As String
        ''' <summary>
        ''' Kept apart from the serializers of the other classes here, because an XmlSerializer is
        ''' built for one root type.
        ''' </summary>
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer

        Sub New()
            MyBase.New()
            ' Without this line, reading IdentificacaoIntermediario on a new object would return
            ' Nothing, and chained assignments through it would throw NullReferenceException.
            Me.identificacaoIntermediarioField = New tcIdentificacaoIntermediario()
        End Sub
        ''' <summary>
        ''' Grupo de identificação de dados do intermediário
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property IdentificacaoIntermediario() As tcIdentificacaoIntermediario
            Get
                Return Me.identificacaoIntermediarioField
            End Get
            Set(value As tcIdentificacaoIntermediario)
                ' Replacing the group swaps the whole identification, CpfCnpj included; assigning
                ' Nothing leaves the element out when serializing.
                Me.identificacaoIntermediarioField = value
            End Set
        End Property

        ''' <summary>
        ''' Razão Social
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property RazaoSocial() As String
            Get
                Return Me.razaoSocialField
            End Get
            Set(value As String)
                Me.razaoSocialField = value
            End Set
        End Property

        ' The XmlSerializer factory automatically generates assemblies
        ' That have the same identity If the same instance Is used. The generated assembly
        ' can Then be reused to serialize/deserialize additional instances,
        ' Resulting in a performance gain. However, under .NET, XmlSerializer
        ' caches the factory based On identity, And Not based on instance. As a result, if 
        ' a New instance Is used For Each call; a New assembly will be created, 
        ' regardless of the identical identity.
        Private Shared ReadOnly Property Serializer() As  _
            System.Xml.Serialization.XmlSerializer
            Get
                ' Built lazily on first use, then reused by every instance of this class.
                If sSerializer Is Nothing Then
                    sSerializer = _
                      New System.Xml.Serialization.XmlSerializer( _
                        GetType(tcDadosIntermediario))
                End If

                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' Produces one XML document for the whole intermediary tree. The nested identification is
        ''' written as a child element (Order 0) before RazaoSocial (Order 1).
        ''' </summary>
        Overridable Function Serialize() As String

            Dim xml As String = Nothing
            Dim ms As System.IO.MemoryStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ms = New System.IO.MemoryStream
                tcDadosIntermediario.Serializer.Serialize(ms, _
                  Me)
                ' A rewind is required before reading back what was just written.
                ms.Seek(0, System.IO.SeekOrigin.Begin)

                ' NOTE: UTF8Encoding.UTF8.GetString is a black hole
                '       with respect to the encoding declaration
                '       in the XML, e.g. <?xml version="1.0" encoding="ISO8859-1"?>
                '
                '       So... do not assume the output is a pure UTF-8 string
                '            instance.
                '
                sr = New System.IO.StreamReader(ms)
                xml = sr.ReadToEnd()
            Finally
                If sr IsNot Nothing Then sr.Dispose()
                ' The stream is released after the reader, whether serialization succeeded or
                ' threw.
                If ms IsNot Nothing Then ms.Dispose()

            End Try

            Return xml

        End Function

        ''' <summary>
        ''' Returns False instead of throwing; exception then explains the failure, and obj is
        ''' Nothing.
        ''' </summary>
        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As tcDadosIntermediario, ByRef exception As  _
          System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                ' Calls the throwing single-argument overload, whose exceptions the Catch below
                ' absorbs.
                obj = Deserialize(xml)
                Deserialize = True
            Catch ex As Exception
                exception = ex
                Deserialize = False
            End Try

        End Function

        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As tcDadosIntermediario) As Boolean

            Dim exception As System.Exception = Nothing

            ' Forwarding keeps a single place that catches exceptions for both Boolean overloads.
            Deserialize = Deserialize(xml, obj, exception)

        End Function

        ''' <summary>
        ''' Expects a root element named after this class in the nfse.xsd namespace. A document
        ''' whose root belongs to another class fails with InvalidOperationException.
        ''' </summary>
        Overloads Shared Function _
          Deserialize(ByVal xml As String) _
          As tcDadosIntermediario

            Dim sr As System.IO.StringReader = Nothing

            Try
                sr = New System.IO.StringReader(xml)

                ' Child elements are matched by name and namespace. XmlSerializer skips elements
                ' it does not know rather than rejecting the document.
                Deserialize = CType(Serializer.Deserialize( _
                  System.Xml.XmlReader.Create(sr)), _
                    tcDadosIntermediario)

            Finally
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

        Overridable Overloads Function SaveToFile( _
            ByVal fileName As String, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing

            Try
                ' Delegates to the throwing Sub; any exception becomes the False result.
                SaveToFile(fileName)
                SaveToFile = True
            Catch e As System.Exception
                exception = e
                SaveToFile = False
            End Try

        End Function

        Overridable Overloads Sub SaveToFile( _
            ByVal fileName As String)

            Dim sw As System.IO.StreamWriter = Nothing

            Try
                ' The text is produced before the file is created or truncated.
                Dim xml As String = Serialize()

                Dim fi As System.IO.FileInfo = _
                  New System.IO.FileInfo(fileName)

                ' CreateText replaces any existing content of the file.
                sw = fi.CreateText()
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If sw IsNot Nothing Then sw.Dispose()
            End Try

        End Sub

        ''' <summary>
        ''' Clears obj and exception before attempting the load.
        ''' </summary>
        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As tcDadosIntermediario, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                obj = LoadFromFile(fileName)
                LoadFromFile = True
            Catch ex As System.Exception
                exception = ex
                LoadFromFile = False
            End Try

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As tcDadosIntermediario) As Boolean

            Dim exception As System.Exception = Nothing

            ' Delegates, and the exception detail is lost.
            LoadFromFile = LoadFromFile(fileName, obj, exception)

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String) _
            As tcDadosIntermediario

            Dim fs As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ' Opens an existing file read-only; FileMode.Open never creates one.
                fs = New System.IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                sr = New System.IO.StreamReader(fs)

                Dim xml As String = sr.ReadToEnd()
                sr.Close()
                fs.Close()

                ' Parsing happens only after the file has been closed.
                LoadFromFile = Deserialize(xml)
            Finally
                ' These calls matter when reading throws; after success they have nothing left to
                ' release.
                If fs IsNot Nothing Then fs.Dispose()
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

    End Class
#End Region
#Region "04_loa (arquivos)/xsd_pars/nfse_v_2.xsd"
    ''' <summary>
    ''' Grupo de identificação de intermediário
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=True)>
    Public Class tcIdentificacaoIntermediario
        ''' <summary>
        ''' The same layout as the service-taker identification, but a distinct type, so its root
        ''' element name and its serializer differ, and a document written by one class cannot be
        ''' read as the other.
        ''' </summary>
        Private cpfCnpjField As tcCpfCnpj
        ''' <summary>
        ''' Optional municipal registration, omitted from the output while Nothing.
        ''' </summary>
        Private inscricaoMunicipalField As String
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer

        Sub New()
            MyBase.New()
            ' Gives IdentificacaoIntermediario chains a non-Nothing CpfCnpj from construction on.
            Me.cpfCnpjField = New tcCpfCnpj()
        End Sub
        ''' <summary>
        ''' Grupo de identificação do CPF/CNPJ
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CpfCnpj() As tcCpfCnpj
            Get
                ' Returns the live reference, not a copy.
                Return Me.cpfCnpjField
            End Get
            Set(value As tcCpfCnpj)
                Me.cpfCnpjField = value
            End Set
        End Property

        ''' <summary>
        ''' Inscrição Municipal
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property InscricaoMunicipal() As String
            Get
                Return Me.inscricaoMunicipalField
            End Get
            Set(value As String)
                Me.inscricaoMunicipalField = value
            End Set
        End Property

        ' The XmlSerializer factory automatically generates assemblies
        ' That have the same identity If the same instance Is used. The generated assembly
        ' can Then be reused to serialize/deserialize additional instances,
        ' Resulting in a performance gain. However, under .NET, XmlSerializer
        ' caches the factory based On identity, And Not based on instance. As a result, if 
        ' a New instance Is used For Each call; a New assembly will be created, 
        ' regardless of the identical identity.
        Private Shared ReadOnly Property Serializer() As  _
            System.Xml.Serialization.XmlSerializer
            Get
                ' Created once, on the first serialization or deserialization of this class.
                If sSerializer Is Nothing Then
                    sSerializer = _
                      New System.Xml.Serialization.XmlSerializer( _
                        GetType(tcIdentificacaoIntermediario))
                End If

                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' When this object is nested inside tcDadosIntermediario, that class's serializer writes
        ''' it; this method is used only when this object is the document root.
        ''' </summary>
        Overridable Function Serialize() As String

            Dim xml As String = Nothing
            Dim ms As System.IO.MemoryStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ms = New System.IO.MemoryStream
                tcIdentificacaoIntermediario.Serializer.Serialize(ms, _
                  Me)
                ' Needed so the reader starts at the first byte of the serialized output.
                ms.Seek(0, System.IO.SeekOrigin.Begin)

                ' NOTE: UTF8Encoding.UTF8.GetString is a black hole
                '       with respect to the encoding declaration
                '       in the XML, e.g. <?xml version="1.0" encoding="ISO8859-1"?>
                '
                '       So... do not assume the output is a pure UTF-8 string
                '            instance.
                '
                sr = New System.IO.StreamReader(ms)
                xml = sr.ReadToEnd()
            Finally
                If sr IsNot Nothing Then sr.Dispose()
                If ms IsNot Nothing Then ms.Dispose()

            End Try

            Return xml

        End Function

        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As tcIdentificacaoIntermediario,  _
          ByRef exception As System.Exception) As Boolean

            ' Reset so that stale values never survive a failure.
            exception = Nothing
            obj = Nothing

            Try
                ' Any throw from the call below becomes a False return.
                obj = Deserialize(xml)
                Deserialize = True
            Catch ex As Exception
                exception = ex
                Deserialize = False
            End Try

        End Function

        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As tcIdentificacaoIntermediario) As Boolean

            Dim exception As System.Exception = Nothing

            Deserialize = Deserialize(xml, obj, exception)

        End Function

        ''' <summary>
        ''' Throws on Nothing, empty or malformed input, and on a root element that does not match
        ''' this class.
        ''' </summary>
        Overloads Shared Function _
          Deserialize(ByVal xml As String) _
          As tcIdentificacaoIntermediario

            Dim sr As System.IO.StringReader = Nothing

            Try
                sr = New System.IO.StringReader(xml)

                ' Casts to this class, the exact type the serializer was created for.
                Deserialize = CType(Serializer.Deserialize( _
                  System.Xml.XmlReader.Create(sr)), _
                    tcIdentificacaoIntermediario)

            Finally
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

        Overridable Overloads Function SaveToFile( _
            ByVal fileName As String, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing

            Try
                ' Resolves to the Sub overload, which throws on failure.
                SaveToFile(fileName)
                SaveToFile = True
            Catch e As System.Exception
                exception = e
                SaveToFile = False
            End Try

        End Function

        Overridable Overloads Sub SaveToFile( _
            ByVal fileName As String)

            Dim sw As System.IO.StreamWriter = Nothing

            Try
                ' Serialize runs first; the file is touched only after the XML exists.
                Dim xml As String = Serialize()

                Dim fi As System.IO.FileInfo = _
                  New System.IO.FileInfo(fileName)

                ' The file is created, or truncated if it exists, at this point.
                sw = fi.CreateText()
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If sw IsNot Nothing Then sw.Dispose()
            End Try

        End Sub

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As tcIdentificacaoIntermediario, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                ' Any exception from the throwing overload is caught below and reported through
                ' exception.
                obj = LoadFromFile(fileName)
                LoadFromFile = True
            Catch ex As System.Exception
                exception = ex
                LoadFromFile = False
            End Try

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As tcIdentificacaoIntermediario) As Boolean

            Dim exception As System.Exception = Nothing

            LoadFromFile = LoadFromFile(fileName, obj, exception)

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String) _
            As tcIdentificacaoIntermediario

            Dim fs As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ' FileMode.Open requires the file to exist already.
                fs = New System.IO.FileStream(fileName, _
                IO.FileMode.Open, IO.FileAccess.Read)
                sr = New System.IO.StreamReader(fs)

                Dim xml As String = sr.ReadToEnd()
                sr.Close()
                fs.Close()

                ' Parses the text read from the file, so the same root-element rules as
                ' Deserialize apply.
                LoadFromFile = Deserialize(xml)
            Finally
                If fs IsNot Nothing Then fs.Dispose()
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

    End Class
#End Region
#Region "04_loa (arquivos)/xsd_pars/nfse_v_2.xsd"
    ''' <summary>
    ''' Grupo de identificação de dados da construção civil
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=True)>
    Public Class tcDadosConstrucaoCivil
        ''' <summary>
        ''' Construction work code; with no constructor default, it starts as Nothing.
        ''' </summary>
        Private codigoObraField As String
        ''' <summary>
        ''' ART number, also Nothing until set.
        ''' </summary>
        Private artField As String
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer

        ''' <summary>
        ''' Unlike the other nfse classes here, this constructor creates nothing. A new instance
        ''' therefore serializes to a root element with no child elements, because both string
        ''' fields are Nothing.
        ''' </summary>
        Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Código da obra
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CodigoObra() As String
            Get
                Return Me.codigoObraField
            End Get
            Set(value As String)
                ' Nothing removes the CodigoObra element from the output.
                Me.codigoObraField = value
            End Set
        End Property

        ''' <summary>
        ''' Número da ART
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property Art() As String
            Get
                Return Me.artField
            End Get
            Set(value As String)
                ' An empty string, unlike Nothing, makes the Art element appear with no content.
                Me.artField = value
            End Set
        End Property

        ' The XmlSerializer factory automatically generates assemblies
        ' That have the same identity If the same instance Is used. The generated assembly
        ' can Then be reused to serialize/deserialize additional instances,
        ' Resulting in a performance gain. However, under .NET, XmlSerializer
        ' caches the factory based On identity, And Not based on instance. As a result, if 
        ' a New instance Is used For Each call; a New assembly will be created, 
        ' regardless of the identical identity.
        Private Shared ReadOnly Property Serializer() As  _
            System.Xml.Serialization.XmlSerializer
            Get
                ' Built once per class and shared by every instance.
                If sSerializer Is Nothing Then
                    sSerializer = _
                      New System.Xml.Serialization.XmlSerializer( _
                        GetType(tcDadosConstrucaoCivil))
                End If

                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' There are only two optional strings, so the output holds zero, one or two child
        ''' elements, with CodigoObra before Art.
        ''' </summary>
        Overridable Function Serialize() As String

            Dim xml As String = Nothing
            Dim ms As System.IO.MemoryStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ms = New System.IO.MemoryStream
                tcDadosConstrucaoCivil.Serializer.Serialize(ms, _
                  Me)
                ' Rewinding is required, or ReadToEnd would start at the end and return an empty
                ' string.
                ms.Seek(0, System.IO.SeekOrigin.Begin)

                ' NOTE: UTF8Encoding.UTF8.GetString is a black hole
                '       with respect to the encoding declaration
                '       in the XML, e.g. <?xml version="1.0" encoding="ISO8859-1"?>
                '
                '       So... do not assume the output is a pure UTF-8 string
                '            instance.
                '
                sr = New System.IO.StreamReader(ms)
                xml = sr.ReadToEnd()
            Finally
                If sr IsNot Nothing Then sr.Dispose()
                If ms IsNot Nothing Then ms.Dispose()

            End Try

            ' Returned only after successful serialization; failures propagate to the caller.
            Return xml

        End Function

        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As tcDadosConstrucaoCivil,  _
          ByRef exception As System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                ' Delegates to the throwing overload; a failure leaves obj Nothing.
                obj = Deserialize(xml)
                Deserialize = True
            Catch ex As Exception
                exception = ex
                Deserialize = False
            End Try

        End Function

        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As tcDadosConstrucaoCivil) As Boolean

            Dim exception As System.Exception = Nothing

            Deserialize = Deserialize(xml, obj, exception)

        End Function

        ''' <summary>
        ''' For a root element holding only a CodigoObra child, the result has CodigoObra set and
        ''' Art left Nothing, as the constructor left it.
        ''' </summary>
        Overloads Shared Function _
          Deserialize(ByVal xml As String) _
          As tcDadosConstrucaoCivil

            Dim sr As System.IO.StringReader = Nothing

            Try
                sr = New System.IO.StringReader(xml)

                ' A root element from another class or namespace makes this throw
                ' InvalidOperationException.
                Deserialize = CType(Serializer.Deserialize( _
                  System.Xml.XmlReader.Create(sr)), _
                    tcDadosConstrucaoCivil)

            Finally
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

        Overridable Overloads Function SaveToFile( _
            ByVal fileName As String, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing

            Try
                ' Calls the Sub overload; its exceptions become the False result.
                SaveToFile(fileName)
                SaveToFile = True
            Catch e As System.Exception
                exception = e
                SaveToFile = False
            End Try

        End Function

        Overridable Overloads Sub SaveToFile( _
            ByVal fileName As String)

            Dim sw As System.IO.StreamWriter = Nothing

            Try
                ' Serializing first means a failure leaves the existing file untouched.
                Dim xml As String = Serialize()

                Dim fi As System.IO.FileInfo = _
                  New System.IO.FileInfo(fileName)

                ' Creates or overwrites the file, writing UTF-8 text.
                sw = fi.CreateText()
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If sw IsNot Nothing Then sw.Dispose()
            End Try

        End Sub

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As tcDadosConstrucaoCivil, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                ' Delegates to the throwing overload; the Catch reports any failure.
                obj = LoadFromFile(fileName)
                LoadFromFile = True
            Catch ex As System.Exception
                exception = ex
                LoadFromFile = False
            End Try

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As tcDadosConstrucaoCivil) As Boolean

            Dim exception As System.Exception = Nothing

            ' Only the Boolean result and obj reach the caller.
            LoadFromFile = LoadFromFile(fileName, obj, exception)

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String) _
            As tcDadosConstrucaoCivil

            Dim fs As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ' Open mode requires an existing file; read access alone is requested.
                fs = New System.IO.FileStream(fileName, _
                IO.FileMode.Open, IO.FileAccess.Read)
                sr = New System.IO.StreamReader(fs)

                Dim xml As String = sr.ReadToEnd()
                sr.Close()
                fs.Close()

                ' Deserializes after the file has been read and closed.
                LoadFromFile = Deserialize(xml)
            Finally
                If fs IsNot Nothing Then fs.Dispose()
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

    End Class
#End Region
#Region "04_loa (arquivos)/xsd_pars/xmldsig-core-schema.xsd"
    ''' <summary>
    ''' The signature element of the XML digital signature namespace. Unlike the nfse classes above,
    ''' it has only an XmlType attribute and no XmlRoot, so the root element's naming and
    ''' nullability follow XmlSerializer defaults when it is serialized on its own.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class SignatureType
        ''' <summary>
        ''' Created by the constructor and written first, at Order 0.
        ''' </summary>
        Private signedInfoField As SignedInfoType
        ''' <summary>
        ''' Created by the constructor and written second, at Order 1.
        ''' </summary>
        Private signatureValueField As SignatureValueType
        ''' <summary>
        ''' Created by the constructor and written third, at Order 2.
        ''' </summary>
        Private keyInfoField As KeyInfoType
        ''' <summary>
        ''' Starts as an empty list, so no Object elements are written until items are added. Each
        ''' item becomes its own Object element with no wrapper element, because the property
        ''' carries XmlElement rather than XmlArray.
        ''' </summary>
        Private objectField As New List(Of ObjectType)
        ''' <summary>
        ''' Backing field for the Id attribute; the attribute is left out while it is Nothing.
        ''' </summary>
        Private idField As String
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer

        Sub New()
            MyBase.New()
            ' The three child objects exist from construction, so a new signature serializes with
            ' all three elements present before any values are set. The order of these assignments
            ' has no effect on the output, which the Order values fix.
            Me.keyInfoField = New KeyInfoType()
            Me.signatureValueField = New SignatureValueType()
            Me.signedInfoField = New SignedInfoType()
        End Sub
        ''' <summary>
        ''' The Order values 0 to 3 on the element properties fix the sequence SignedInfo,
        ''' SignatureValue, KeyInfo, Object in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property SignedInfo() As SignedInfoType
            Get
                Return Me.signedInfoField
            End Get
            Set(value As SignedInfoType)
                Me.signedInfoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property SignatureValue() As SignatureValueType
            Get
                Return Me.signatureValueField
            End Get
            Set(value As SignatureValueType)
                Me.signatureValueField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property KeyInfo() As KeyInfoType
            Get
                Return Me.keyInfoField
            End Get
            Set(value As KeyInfoType)
                Me.keyInfoField = value
            End Set
        End Property

        ''' <summary>
        ''' The element name is given explicitly as Object, since the property name is a bracketed
        ''' keyword.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Object", Order:=3)>
        Public Property [Object]() As List(Of ObjectType)
            Get
                Return Me.objectField
            End Get
            Set(value As List(Of ObjectType))
                Me.objectField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of the signature element rather than a child element, and typed
        ''' as xs:ID.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        ' The XmlSerializer factory automatically generates assemblies
        ' That have the same identity If the same instance Is used. The generated assembly
        ' can Then be reused to serialize/deserialize additional instances,
        ' Resulting in a performance gain. However, under .NET, XmlSerializer
        ' caches the factory based On identity, And Not based on instance. As a result, if 
        ' a New instance Is used For Each call; a New assembly will be created, 
        ' regardless of the identical identity.
        Private Shared ReadOnly Property Serializer() As  _
            System.Xml.Serialization.XmlSerializer
            Get
                ' Created on the first call and reused afterwards by every SignatureType.
                If sSerializer Is Nothing Then
                    sSerializer = _
                      New System.Xml.Serialization.XmlSerializer( _
                        GetType(SignatureType))
                End If

                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' Serializes the signature, its nested children and any Object items in a single pass.
        ''' </summary>
        Overridable Function Serialize() As String

            Dim xml As String = Nothing
            Dim ms As System.IO.MemoryStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ms = New System.IO.MemoryStream
                SignatureType.Serializer.Serialize(ms, _
                  Me)
                ' Rewinds so the whole serialized output can be read back.
                ms.Seek(0, System.IO.SeekOrigin.Begin)

                ' NOTE: UTF8Encoding.UTF8.GetString is a black hole
                '       with respect to the encoding declaration
                '       in the XML, e.g. <?xml version="1.0" encoding="ISO8859-1"?>
                '
                '       So... do not assume the output is a pure UTF-8 string
                '            instance.
                '
                sr = New System.IO.StreamReader(ms)
                xml = sr.ReadToEnd()
            Finally
                If sr IsNot Nothing Then sr.Dispose()
                If ms IsNot Nothing Then ms.Dispose()

            End Try

            Return xml

        End Function

        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As SignatureType, ByRef exception As  _
          System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                ' Any failure in the throwing overload becomes a False return with exception set.
                obj = Deserialize(xml)
                Deserialize = True
            Catch ex As Exception
                exception = ex
                Deserialize = False
            End Try

        End Function

        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As SignatureType) As Boolean

            Dim exception As System.Exception = Nothing

            Deserialize = Deserialize(xml, obj, exception)

        End Function

        ''' <summary>
        ''' The throwing form. It reads a document whose root matches this type's default root
        ''' element and fails with InvalidOperationException otherwise.
        ''' </summary>
        Overloads Shared Function _
          Deserialize(ByVal xml As String) _
          As SignatureType

            Dim sr As System.IO.StringReader = Nothing

            Try
                sr = New System.IO.StringReader(xml)

                ' Casts to SignatureType, the type the shared serializer was created for.
                Deserialize = CType(Serializer.Deserialize( _
                  System.Xml.XmlReader.Create(sr)), _
                    SignatureType)

            Finally
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

        Overridable Overloads Function SaveToFile( _
            ByVal fileName As String, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing

            Try
                ' Resolves to the Sub overload, which throws on failure.
                SaveToFile(fileName)
                SaveToFile = True
            Catch e As System.Exception
                exception = e
                SaveToFile = False
            End Try

        End Function

        Overridable Overloads Sub SaveToFile( _
            ByVal fileName As String)

            Dim sw As System.IO.StreamWriter = Nothing

            Try
                ' The XML is produced before the file is opened, so a serialization error leaves
                ' the file as it was.
                Dim xml As String = Serialize()

                Dim fi As System.IO.FileInfo = _
                  New System.IO.FileInfo(fileName)

                sw = fi.CreateText()
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If sw IsNot Nothing Then sw.Dispose()
            End Try

        End Sub

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As SignatureType, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                ' Exceptions from the throwing overload are caught and returned through exception.
                obj = LoadFromFile(fileName)
                LoadFromFile = True
            Catch ex As System.Exception
                exception = ex
                LoadFromFile = False
            End Try

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As SignatureType) As Boolean

            Dim exception As System.Exception = Nothing

            LoadFromFile = LoadFromFile(fileName, obj, exception)

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String) _
            As SignatureType

            Dim fs As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ' Requires the file to exist; it is opened only for reading.
                fs = New System.IO.FileStream(fileName, _
                IO.FileMode.Open, IO.FileAccess.Read)
                sr = New System.IO.StreamReader(fs)

                Dim xml As String = sr.ReadToEnd()
                sr.Close()
                fs.Close()

                ' Parses the file content only after both readers are closed.
                LoadFromFile = Deserialize(xml)
            Finally
                If fs IsNot Nothing Then fs.Dispose()
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

    End Class
#End Region
#Region "04_loa (arquivos)/xsd_pars/xmldsig-core-schema.xsd"
    ''' <summary>
    ''' The signed-info block of the XML digital signature namespace, held by
    ''' SignatureType.SignedInfo. Like SignatureType, it has no XmlRoot attribute.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Public Class SignedInfoType
        ''' <summary>
        ''' Created by the constructor and written first, at Order 0.
        ''' </summary>
        Private canonicalizationMethodField As CanonicalizationMethodType
        ''' <summary>
        ''' Created by the constructor and written second, at Order 1.
        ''' </summary>
        Private signatureMethodField As SignatureMethodType
        ''' <summary>
        ''' Empty at the start. Each ReferenceType added becomes a sibling Reference element after
        ''' SignatureMethod, with no wrapper element.
        ''' </summary>
        Private referenceField As New List(Of ReferenceType)
        Private idField As String
        Private Shared sSerializer As System.Xml.Serialization.XmlSerializer

        Sub New()
            MyBase.New()
            ' Both single children exist from construction, and the field initializer has already
            ' created the Reference list, so none of the three is Nothing on a new instance.
            Me.signatureMethodField = New SignatureMethodType()
            Me.canonicalizationMethodField = New CanonicalizationMethodType()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property CanonicalizationMethod() As CanonicalizationMethodType
            Get
                Return Me.canonicalizationMethodField
            End Get
            Set(value As CanonicalizationMethodType)
                Me.canonicalizationMethodField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property SignatureMethod() As SignatureMethodType
            Get
                Return Me.signatureMethodField
            End Get
            Set(value As SignatureMethodType)
                Me.signatureMethodField = value
            End Set
        End Property

        ''' <summary>
        ''' The element name Reference is set on the attribute, so each list item is written under
        ''' that name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Reference", Order:=2)>
        Public Property Reference() As List(Of ReferenceType)
            Get
                Return Me.referenceField
            End Get
            Set(value As List(Of ReferenceType))
                Me.referenceField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute, not a child element, and omitted while Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        ' The XmlSerializer factory automatically generates assemblies
        ' That have the same identity If the same instance Is used. The generated assembly
        ' can Then be reused to serialize/deserialize additional instances,
        ' Resulting in a performance gain. However, under .NET, XmlSerializer
        ' caches the factory based On identity, And Not based on instance. As a result, if 
        ' a New instance Is used For Each call; a New assembly will be created, 
        ' regardless of the identical identity.
        Private Shared ReadOnly Property Serializer() As  _
            System.Xml.Serialization.XmlSerializer
            Get
                ' Lazily created, then shared by all SignedInfoType instances.
                If sSerializer Is Nothing Then
                    sSerializer = _
                      New System.Xml.Serialization.XmlSerializer( _
                        GetType(SignedInfoType))
                End If

                Return sSerializer
            End Get
        End Property


        ''' <summary>
        ''' When this block sits inside a SignatureType, SignatureType's serializer writes it; this
        ''' method serializes it as a standalone document.
        ''' </summary>
        Overridable Function Serialize() As String

            Dim xml As String = Nothing
            Dim ms As System.IO.MemoryStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ms = New System.IO.MemoryStream
                SignedInfoType.Serializer.Serialize(ms, _
                  Me)
                ' Rewinding is required before reading the serialized bytes back.
                ms.Seek(0, System.IO.SeekOrigin.Begin)

                ' NOTE: UTF8Encoding.UTF8.GetString is a black hole
                '       with respect to the encoding declaration
                '       in the XML, e.g. <?xml version="1.0" encoding="ISO8859-1"?>
                '
                '       So... do not assume the output is a pure UTF-8 string
                '            instance.
                '
                sr = New System.IO.StreamReader(ms)
                xml = sr.ReadToEnd()
            Finally
                If sr IsNot Nothing Then sr.Dispose()
                If ms IsNot Nothing Then ms.Dispose()

            End Try

            Return xml

        End Function

        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As SignedInfoType, ByRef exception As  _
          System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                ' A throw here is caught below, leaving obj Nothing and returning False.
                obj = Deserialize(xml)
                Deserialize = True
            Catch ex As Exception
                exception = ex
                Deserialize = False
            End Try

        End Function

        Overloads Shared Function Deserialize(ByVal xml As String, _
          ByRef obj As SignedInfoType) As Boolean

            Dim exception As System.Exception = Nothing

            Deserialize = Deserialize(xml, obj, exception)

        End Function

        Overloads Shared Function _
          Deserialize(ByVal xml As String) _
          As SignedInfoType

            Dim sr As System.IO.StringReader = Nothing

            Try
                sr = New System.IO.StringReader(xml)

                ' The root element must match this type's default root element, or the serializer
                ' throws InvalidOperationException.
                Deserialize = CType(Serializer.Deserialize( _
                  System.Xml.XmlReader.Create(sr)), _
                    SignedInfoType)

            Finally
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

        Overridable Overloads Function SaveToFile( _
            ByVal fileName As String, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing

            Try
                ' Calls the throwing Sub and turns any exception into a False result.
                SaveToFile(fileName)
                SaveToFile = True
            Catch e As System.Exception
                exception = e
                SaveToFile = False
            End Try

        End Function

        Overridable Overloads Sub SaveToFile( _
            ByVal fileName As String)

            Dim sw As System.IO.StreamWriter = Nothing

            Try
                ' Serializes first, so a failure never truncates an existing file.
                Dim xml As String = Serialize()

                Dim fi As System.IO.FileInfo = _
                  New System.IO.FileInfo(fileName)

                sw = fi.CreateText()
                sw.WriteLine(xml)
                sw.Close()
            Finally
                If sw IsNot Nothing Then sw.Dispose()
            End Try

        End Sub

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As SignedInfoType, _
            ByRef exception As System.Exception) As Boolean

            exception = Nothing
            obj = Nothing

            Try
                ' Delegates to the throwing overload; the Catch reports the failure through
                ' exception.
                obj = LoadFromFile(fileName)
                LoadFromFile = True
            Catch ex As System.Exception
                exception = ex
                LoadFromFile = False
            End Try

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String, _
            ByRef obj As SignedInfoType) As Boolean

            Dim exception As System.Exception = Nothing

            LoadFromFile = LoadFromFile(fileName, obj, exception)

        End Function

        Overloads Shared Function LoadFromFile( _
            ByVal fileName As String) _
            As SignedInfoType

            Dim fs As System.IO.FileStream = Nothing
            Dim sr As System.IO.StreamReader = Nothing

            Try
                ' Opens an existing file for reading only; a missing file throws
                ' FileNotFoundException.
                fs = New System.IO.FileStream(fileName, _
                IO.FileMode.Open, IO.FileAccess.Read)
                sr = New System.IO.StreamReader(fs)

                Dim xml As String = sr.ReadToEnd()
                sr.Close()
                fs.Close()

                ' Parsing runs after the file handle has been released.
                LoadFromFile = Deserialize(xml)
            Finally
                ' Releases the file and reader when reading threw; after success both are already
                ' closed.
                If fs IsNot Nothing Then fs.Dispose()
                If sr IsNot Nothing Then sr.Dispose()
            End Try

        End Function

    End Class
#End Region
End Namespace
