Option Strict Off
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.Talledex.UAU.Fiscal
    
    <Serializable(),  _
     GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd"),  _
     XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=false)>  _
    Partial Public Class ListaMensagemRetornoLote
        
        Private mensagemRetornoField As List(Of tcMensagemRetornoLote)
        
        Private Shared sSerializer As XmlSerializer
        
        Public Sub New()
            MyBase.New
            Me.mensagemRetornoField = New List(Of tcMensagemRetornoLote)()
        End Sub
        
        <XmlElementAttribute("MensagemRetorno", Order:=0)>  _
        Public Property MensagemRetorno() As List(Of tcMensagemRetornoLote)
            Get
                Return Me.mensagemRetornoField
            End Get
            Set
                Me.mensagemRetornoField = value
            End Set
        End Property
        
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New XmlSerializer(GetType(ListaMensagemRetornoLote))
                End If
                Return sSerializer
            End Get
        End Property
        
        '''<summary>
        '''Serializes current ListaMensagemRetornoLote object into an XML document
        '''</summary>
        '''<returns>string XML value</returns>
        Public Overridable Function Serialize() As String
            Dim streamReader As StreamReader = Nothing
            Dim memoryStream As MemoryStream = Nothing
            Try 
                memoryStream = New MemoryStream
                Serializer.Serialize(memoryStream, Me)
                memoryStream.Seek(0, SeekOrigin.Begin)
                streamReader = New StreamReader(memoryStream)
                Return streamReader.ReadToEnd
            Finally
                If (Not (streamReader) Is Nothing) Then
                    streamReader.Dispose
                End If
                If (Not (memoryStream) Is Nothing) Then
                    memoryStream.Dispose
                End If
            End Try
        End Function
        
        '''<summary>
        '''Deserializes workflow markup into an ListaMensagemRetornoLote object
        '''</summary>
        '''<param name="xml">string workflow markup to deserialize</param>
        '''<param name="obj">Output ListaMensagemRetornoLote object</param>
        '''<param name="exception">output Exception value if deserialize failed</param>
        '''<returns>true if this XmlSerializer can deserialize the object; otherwise, false</returns>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ListaMensagemRetornoLote, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try 
                obj = Deserialize(xml)
                Return true
            Catch ex As Exception
                exception = ex
                Return false
            End Try
        End Function
        
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ListaMensagemRetornoLote) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        Public Shared Function Deserialize(ByVal xml As String) As ListaMensagemRetornoLote
            Dim stringReader As StringReader = Nothing
            Try 
                stringReader = New StringReader(xml)
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)),ListaMensagemRetornoLote)
            Finally
                If (Not (stringReader) Is Nothing) Then
                    stringReader.Dispose
                End If
            End Try
        End Function
        
        '''<summary>
        '''Serializes current ListaMensagemRetornoLote object into file
        '''</summary>
        '''<param name="fileName">name of the file where to serialize to</param>
        '''<param name="exception">output Exception value if failed</param>
        '''<returns>true if can serialize and save into file; otherwise, false</returns>
        Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try 
                SaveToFile(fileName)
                Return true
            Catch e As Exception
                exception = e
                Return false
            End Try
        End Function
        
        Public Overridable Sub SaveToFile(ByVal fileName As String)
            Dim streamWriter As StreamWriter = Nothing
            Try 
                Dim xmlString As String = Serialize
                Dim xmlFile As FileInfo = New FileInfo(fileName)
                streamWriter = xmlFile.CreateText
                streamWriter.WriteLine(xmlString)
                streamWriter.Close
            Finally
                If (Not (streamWriter) Is Nothing) Then
                    streamWriter.Dispose
                End If
            End Try
        End Sub
        
        '''<summary>
        '''Deserializes xml markup from file into an ListaMensagemRetornoLote object
        '''</summary>
        '''<param name="fileName">string xml file to load and deserialize</param>
        '''<param name="obj">Output ListaMensagemRetornoLote object</param>
        '''<param name="exception">output Exception value if deserialize failed</param>
        '''<returns>true if this XmlSerializer can deserialize the object; otherwise, false</returns>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ListaMensagemRetornoLote, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try 
                obj = LoadFromFile(fileName)
                Return true
            Catch ex As Exception
                exception = ex
                Return false
            End Try
        End Function
        
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ListaMensagemRetornoLote) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        Public Shared Function LoadFromFile(ByVal fileName As String) As ListaMensagemRetornoLote
            Dim file As FileStream = Nothing
            Dim sr As StreamReader = Nothing
            Try 
                file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(file)
                Dim xml As String = sr.ReadToEnd
                sr.Close
                file.Close
                Return Deserialize(xml)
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
    
    <Serializable(),  _
     GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),  _
     XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=true)>  _
    Partial Public Class tcMensagemRetornoLote
        
        Private identificacaoRpsField As tcIdentificacaoRps
        
        Private codigoField As String
        
        Private mensagemField As String
        
        Private Shared sSerializer As XmlSerializer
        
        Public Sub New()
            MyBase.New
            Me.identificacaoRpsField = New tcIdentificacaoRps()
        End Sub
        
        <XmlElementAttribute(Order:=0)>  _
        Public Property IdentificacaoRps() As tcIdentificacaoRps
            Get
                Return Me.identificacaoRpsField
            End Get
            Set
                Me.identificacaoRpsField = value
            End Set
        End Property
        
        <XmlElementAttribute(Order:=1)>  _
        Public Property Codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set
                Me.codigoField = value
            End Set
        End Property
        
        <XmlElementAttribute(Order:=2)>  _
        Public Property Mensagem() As String
            Get
                Return Me.mensagemField
            End Get
            Set
                Me.mensagemField = value
            End Set
        End Property
        
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New XmlSerializer(GetType(tcMensagemRetornoLote))
                End If
                Return sSerializer
            End Get
        End Property
        
        '''<summary>
        '''Serializes current tcMensagemRetornoLote object into an XML document
        '''</summary>
        '''<returns>string XML value</returns>
        Public Overridable Function Serialize() As String
            Dim streamReader As StreamReader = Nothing
            Dim memoryStream As MemoryStream = Nothing
            Try 
                memoryStream = New MemoryStream
                Serializer.Serialize(memoryStream, Me)
                memoryStream.Seek(0, SeekOrigin.Begin)
                streamReader = New StreamReader(memoryStream)
                Return streamReader.ReadToEnd
            Finally
                If (Not (streamReader) Is Nothing) Then
                    streamReader.Dispose
                End If
                If (Not (memoryStream) Is Nothing) Then
                    memoryStream.Dispose
                End If
            End Try
        End Function
        
        '''<summary>
        '''Deserializes workflow markup into an tcMensagemRetornoLote object
        '''</summary>
        '''<param name="xml">string workflow markup to deserialize</param>
        '''<param name="obj">Output tcMensagemRetornoLote object</param>
        '''<param name="exception">output Exception value if deserialize failed</param>
        '''<returns>true if this XmlSerializer can deserialize the object; otherwise, false</returns>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As tcMensagemRetornoLote, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try 
                obj = Deserialize(xml)
                Return true
            Catch ex As Exception
                exception = ex
                Return false
            End Try
        End Function
        
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As tcMensagemRetornoLote) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        Public Shared Function Deserialize(ByVal xml As String) As tcMensagemRetornoLote
            Dim stringReader As StringReader = Nothing
            Try 
                stringReader = New StringReader(xml)
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)),tcMensagemRetornoLote)
            Finally
                If (Not (stringReader) Is Nothing) Then
                    stringReader.Dispose
                End If
            End Try
        End Function
        
        '''<summary>
        '''Serializes current tcMensagemRetornoLote object into file
        '''</summary>
        '''<param name="fileName">name of the file where to serialize to</param>
        '''<param name="exception">output Exception value if failed</param>
        '''<returns>true if can serialize and save into file; otherwise, false</returns>
        Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try 
                SaveToFile(fileName)
                Return true
            Catch e As Exception
                exception = e
                Return false
            End Try
        End Function
        
        Public Overridable Sub SaveToFile(ByVal fileName As String)
            Dim streamWriter As StreamWriter = Nothing
            Try 
                Dim xmlString As String = Serialize
                Dim xmlFile As FileInfo = New FileInfo(fileName)
                streamWriter = xmlFile.CreateText
                streamWriter.WriteLine(xmlString)
                streamWriter.Close
            Finally
                If (Not (streamWriter) Is Nothing) Then
                    streamWriter.Dispose
                End If
            End Try
        End Sub
        
        '''<summary>
        '''Deserializes xml markup from file into an tcMensagemRetornoLote object
        '''</summary>
        '''<param name="fileName">string xml file to load and deserialize</param>
        '''<param name="obj">Output tcMensagemRetornoLote object</param>
        '''<param name="exception">output Exception value if deserialize failed</param>
        '''<returns>true if this XmlSerializer can deserialize the object; otherwise, false</returns>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As tcMensagemRetornoLote, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try 
                obj = LoadFromFile(fileName)
                Return true
            Catch ex As Exception
                exception = ex
                Return false
            End Try
        End Function
        
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As tcMensagemRetornoLote) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        Public Shared Function LoadFromFile(ByVal fileName As String) As tcMensagemRetornoLote
            Dim file As FileStream = Nothing
            Dim sr As StreamReader = Nothing
            Try 
                file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(file)
                Dim xml As String = sr.ReadToEnd
                sr.Close
                file.Close
                Return Deserialize(xml)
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
    
    <Serializable(),  _
     GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd"),  _
     XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=true)>  _
    Partial Public Class tcIdentificacaoRps
        
        Private numeroField As String
        
        Private serieField As String
        
        Private tipoField As SByte
        
        Private Shared sSerializer As XmlSerializer
        
        <XmlElementAttribute(DataType:="nonNegativeInteger", Order:=0)>  _
        Public Property Numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
            End Set
        End Property
        
        <XmlElementAttribute(Order:=1)>  _
        Public Property Serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property
        
        <XmlElementAttribute(Order:=2)>  _
        Public Property Tipo() As SByte
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
        
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New XmlSerializer(GetType(tcIdentificacaoRps))
                End If
                Return sSerializer
            End Get
        End Property
        
        '''<summary>
        '''Serializes current tcIdentificacaoRps object into an XML document
        '''</summary>
        '''<returns>string XML value</returns>
        Public Overridable Function Serialize() As String
            Dim streamReader As StreamReader = Nothing
            Dim memoryStream As MemoryStream = Nothing
            Try 
                memoryStream = New MemoryStream
                Serializer.Serialize(memoryStream, Me)
                memoryStream.Seek(0, SeekOrigin.Begin)
                streamReader = New StreamReader(memoryStream)
                Return streamReader.ReadToEnd
            Finally
                If (Not (streamReader) Is Nothing) Then
                    streamReader.Dispose
                End If
                If (Not (memoryStream) Is Nothing) Then
                    memoryStream.Dispose
                End If
            End Try
        End Function
        
        '''<summary>
        '''Deserializes workflow markup into an tcIdentificacaoRps object
        '''</summary>
        '''<param name="xml">string workflow markup to deserialize</param>
        '''<param name="obj">Output tcIdentificacaoRps object</param>
        '''<param name="exception">output Exception value if deserialize failed</param>
        '''<returns>true if this XmlSerializer can deserialize the object; otherwise, false</returns>
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As tcIdentificacaoRps, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try 
                obj = Deserialize(xml)
                Return true
            Catch ex As Exception
                exception = ex
                Return false
            End Try
        End Function
        
        Public Shared Function Deserialize(ByVal xml As String, ByRef obj As tcIdentificacaoRps) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        Public Shared Function Deserialize(ByVal xml As String) As tcIdentificacaoRps
            Dim stringReader As StringReader = Nothing
            Try 
                stringReader = New StringReader(xml)
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)),tcIdentificacaoRps)
            Finally
                If (Not (stringReader) Is Nothing) Then
                    stringReader.Dispose
                End If
            End Try
        End Function
        
        '''<summary>
        '''Serializes current tcIdentificacaoRps object into file
        '''</summary>
        '''<param name="fileName">name of the file where to serialize to</param>
        '''<param name="exception">output Exception value if failed</param>
        '''<returns>true if can serialize and save into file; otherwise, false</returns>
        Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            Try 
                SaveToFile(fileName)
                Return true
            Catch e As Exception
                exception = e
                Return false
            End Try
        End Function
        
        Public Overridable Sub SaveToFile(ByVal fileName As String)
            Dim streamWriter As StreamWriter = Nothing
            Try 
                Dim xmlString As String = Serialize
                Dim xmlFile As FileInfo = New FileInfo(fileName)
                streamWriter = xmlFile.CreateText
                streamWriter.WriteLine(xmlString)
                streamWriter.Close
            Finally
                If (Not (streamWriter) Is Nothing) Then
                    streamWriter.Dispose
                End If
            End Try
        End Sub
        
        '''<summary>
        '''Deserializes xml markup from file into an tcIdentificacaoRps object
        '''</summary>
        '''<param name="fileName">string xml file to load and deserialize</param>
        '''<param name="obj">Output tcIdentificacaoRps object</param>
        '''<param name="exception">output Exception value if deserialize failed</param>
        '''<returns>true if this XmlSerializer can deserialize the object; otherwise, false</returns>
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As tcIdentificacaoRps, ByRef exception As Exception) As Boolean
            exception = Nothing
            obj = Nothing
            Try 
                obj = LoadFromFile(fileName)
                Return true
            Catch ex As Exception
                exception = ex
                Return false
            End Try
        End Function
        
        Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As tcIdentificacaoRps) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        Public Shared Function LoadFromFile(ByVal fileName As String) As tcIdentificacaoRps
            Dim file As FileStream = Nothing
            Dim sr As StreamReader = Nothing
            Try 
                file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(file)
                Dim xml As String = sr.ReadToEnd
                sr.Close
                file.Close
                Return Deserialize(xml)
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
