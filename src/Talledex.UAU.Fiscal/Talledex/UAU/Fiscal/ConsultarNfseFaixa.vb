' Maps ABRASF nfse.xsd messages for a query of NFS-e by number range onto classes that
' XmlSerializer reads and writes. ConsultarNfseFaixaResposta is the response root, and its single
' Item is either a ListaMensagemRetorno or a ConsultarNfseFaixaRespostaListaNfse. The ListaNfse
' class carries CompNfse entries and a ProximaPagina value, while ConsultarNfseFaixaEnvioFaixa
' holds an initial and a final NFS-e number. Each class has the same helpers: a lazily built
' shared serializer, Serialize to a string, Deserialize from one, and SaveToFile and LoadFromFile
' built on those two. Each helper also has Boolean overloads that catch exceptions instead of
' throwing.
Imports System
Imports System.Xml.Serialization
Imports System.Collections
Imports System.Xml.Schema
Imports System.ComponentModel
Imports System.IO
Namespace Global.Talledex.UAU.Fiscal

	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd"),  _
	 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IsNullable:=false)>  _
	Public Class ConsultarNfseFaixaResposta
		
		''' <summary>
		''' Holds whichever choice element was read or is about to be written; its runtime type
		''' decides which element name appears in the XML.
		''' </summary>
		Private itemField As Object
		
		''' <summary>
		''' Built on the first read of Serializer and then reused by every later call on this type.
		''' </summary>
		Private Shared sSerializer As System.Xml.Serialization.XmlSerializer
		
		Public Sub New()
			MyBase.New
		End Sub
		
		''' <summary>
		''' Both choices share Order 0 because they are alternatives. On reading, a
		''' ListaMensagemRetorno or ListaNfse element sets Item to the matching type. On writing, a
		''' value of any other type makes XmlSerializer throw.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("ListaMensagemRetorno", GetType(ListaMensagemRetorno), Order:=0),  _
		 System.Xml.Serialization.XmlElementAttribute("ListaNfse", GetType(ConsultarNfseFaixaRespostaListaNfse), Order:=0)>  _
		Public Property Item() As Object
			Get
				Return Me.itemField
			End Get
			Set
				Me.itemField = value
			End Set
		End Property
		
		Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
			Get
				' Building an XmlSerializer for a type is costly, so the instance is kept rather
				' than created on every call.
				If (sSerializer Is Nothing) Then
					sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ConsultarNfseFaixaResposta))
				End If
				Return sSerializer
			End Get
		End Property
		
		Public Overridable Function Serialize() As String
			Dim sr As StreamReader = Nothing
			Dim ms As MemoryStream = Nothing
			Dim xml As String
			
			Try
				ms = New MemoryStream
				Serializer.Serialize(ms, Me)
				' After Serialize the stream position sits at its end; without this rewind
				' ReadToEnd would return an empty string.
				ms.Seek(0, SeekOrigin.Begin)
				sr = New StreamReader(ms)
				xml = sr.ReadToEnd()
			Finally
				' Disposing the reader also disposes the MemoryStream, so the second Dispose below
				' is a harmless repeat.
				If (Not (sr) Is Nothing) Then
					sr.Dispose
				End If
				
				If (Not (ms) Is Nothing) Then
					ms.Dispose
				End If
			End Try
			Return xml
		End Function
		
		''' <summary>
		''' Never throws. obj and exception are cleared first, so on failure obj is Nothing and
		''' exception holds the cause, and on success exception stays Nothing.
		''' </summary>
		Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ConsultarNfseFaixaResposta, ByRef exception As System.Exception) As Boolean
			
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
		''' Same as the three-argument form but drops the exception, leaving only the Boolean result
		''' and obj.
		''' </summary>
		Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ConsultarNfseFaixaResposta) As Boolean
			Dim exception As System.Exception = Nothing
			Return Deserialize(xml, obj, exception)
		End Function
		
		''' <summary>
		''' Throws on bad input: a Nothing string fails in StringReader. Malformed XML, or a root
		''' that is not ConsultarNfseFaixaResposta in the abrasf namespace, makes Deserialize throw
		''' InvalidOperationException.
		''' </summary>
		Public Shared Function Deserialize(ByVal xml As String) As ConsultarNfseFaixaResposta
			Dim sr As StringReader = Nothing
			
			Try
				sr = New StringReader(xml)
				Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(sr)), ConsultarNfseFaixaResposta)
			Finally
				If (Not (sr) Is Nothing) Then
					sr.Dispose
				End If
			End Try
		End Function
		
		''' <summary>
		''' Wraps SaveToFile(fileName), turning any exception from serializing or writing into a
		''' False result with the cause in exception.
		''' </summary>
		Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean
			exception = Nothing
			
			Try
				SaveToFile(fileName)
				Return True
			Catch ex As Exception
				exception = ex
				Return False
			End Try
		End Function
		
		Public Overridable Sub SaveToFile(ByVal fileName As String)
			Dim sw As StreamWriter = Nothing
			Try
				' Serializing before the file is opened means a serialization error leaves any
				' existing file untouched.
				Dim xml As String = Serialize
				Dim info As FileInfo = New FileInfo(fileName)
				' CreateText creates or overwrites the file and writes it as UTF-8.
				sw = info.CreateText
				' WriteLine adds a line break after the document, so the file ends with one extra
				' newline.
				sw.WriteLine(xml)
				sw.Close
			Finally
				' This Dispose after the explicit Close only matters when an earlier step threw.
				If (Not (sw) Is Nothing) Then
					sw.Dispose
				End If
			End Try
		End Sub
		
		''' <summary>
		''' Works like the Boolean form of Deserialize: obj is Nothing and exception is set when the
		''' file cannot be opened, read or parsed.
		''' </summary>
		Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ConsultarNfseFaixaResposta, ByRef exception As System.Exception) As Boolean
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
		
		Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ConsultarNfseFaixaResposta) As Boolean
			Dim exception As System.Exception = Nothing
			Return LoadFromFile(fileName, obj, exception)
		End Function
		
		Public Shared Function LoadFromFile(ByVal fileName As String) As ConsultarNfseFaixaResposta
			Dim file As FileStream = Nothing
			Dim sr As StreamReader = Nothing
			Try
				' FileMode.Open requires the file to exist; a missing file throws
				' FileNotFoundException.
				file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
				sr = New StreamReader(file)
				Dim xml As String = sr.ReadToEnd()
				' The file is closed before parsing, so it is not held open while Deserialize
				' runs, and the text is parsed under the same rules as Deserialize(xml).
				sr.Close
				file.Close
				Return Deserialize(xml)
			Finally
				' These Disposes repeat the closes above and only release resources when reading
				' threw.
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
	''' Content of a ListaNfse element: zero or more CompNfse entries followed by ProximaPagina.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
	Public Class ConsultarNfseFaixaRespostaListaNfse
		
		Private compNfseField As System.Collections.Generic.List(Of tcCompNfse)
		
		Private proximaPaginaField As String
		
		Private Shared sSerializer As System.Xml.Serialization.XmlSerializer
		
		Public Sub New()
			MyBase.New
			' Starting with an empty list lets callers add entries directly, and deserialization
			' appends each CompNfse element to it.
			Me.compNfseField = New System.Collections.Generic.List(Of tcCompNfse)
		End Sub
		
		''' <summary>
		''' No wrapper element: each tcCompNfse is written as its own CompNfse element directly
		''' inside ListaNfse.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("CompNfse", Order:=0)>  _
		Public Property CompNfse() As System.Collections.Generic.List(Of tcCompNfse)
			Get
				Return Me.compNfseField
			End Get
			Set
				Me.compNfseField = value
			End Set
		End Property
		
		''' <summary>
		''' Kept as text even though the schema types it nonNegativeInteger, and it stays Nothing
		''' when the element is absent. Order 1 places it after all CompNfse elements.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=1)>  _
		Public Property ProximaPagina() As String
			Get
				Return Me.proximaPaginaField
			End Get
			Set
				Me.proximaPaginaField = value
			End Set
		End Property
		
		''' <summary>
		''' A serializer for this type on its own, so Serialize and Deserialize here treat the list
		''' as a document in itself rather than as part of a response.
		''' </summary>
		Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
			Get
				If (sSerializer Is Nothing) Then
					sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ConsultarNfseFaixaRespostaListaNfse))
				End If
				Return sSerializer
			End Get
		End Property
		
		''' <summary>
		''' Uses the same in-memory round trip as the response class: serialize, rewind, then read
		''' back as text.
		''' </summary>
		Public Overridable Function Serialize() As String
			Dim sr As StreamReader = Nothing
			Dim ms As MemoryStream = Nothing
			Dim xml As String
			
			Try
				ms = New MemoryStream
				Serializer.Serialize(ms, Me)
				ms.Seek(0, SeekOrigin.Begin)
				sr = New StreamReader(ms)
				xml = sr.ReadToEnd()
			Finally
				If (Not (sr) Is Nothing) Then
					sr.Dispose
				End If
				
				If (Not (ms) Is Nothing) Then
					ms.Dispose
				End If
			End Try
			Return xml
		End Function
		
		''' <summary>
		''' Never throws; obj is Nothing and exception is set when the text cannot be parsed as this
		''' type.
		''' </summary>
		Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ConsultarNfseFaixaRespostaListaNfse, ByRef exception As System.Exception) As Boolean
			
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
		
		Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ConsultarNfseFaixaRespostaListaNfse) As Boolean
			Dim exception As System.Exception = Nothing
			Return Deserialize(xml, obj, exception)
		End Function
		
		''' <summary>
		''' Throws for Nothing or unparsable text; the two overloads above catch that exception.
		''' </summary>
		Public Shared Function Deserialize(ByVal xml As String) As ConsultarNfseFaixaRespostaListaNfse
			Dim sr As StringReader = Nothing
			
			Try
				sr = New StringReader(xml)
				Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(sr)), ConsultarNfseFaixaRespostaListaNfse)
			Finally
				If (Not (sr) Is Nothing) Then
					sr.Dispose
				End If
			End Try
		End Function
		
		''' <summary>
		''' Returns False with the cause in exception if serializing or writing fails.
		''' </summary>
		Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean
			exception = Nothing
			
			Try
				SaveToFile(fileName)
				Return True
			Catch ex As Exception
				exception = ex
				Return False
			End Try
		End Function
		
		''' <summary>
		''' Serializes first, then creates or overwrites the file with the XML plus a trailing
		''' newline.
		''' </summary>
		Public Overridable Sub SaveToFile(ByVal fileName As String)
			Dim sw As StreamWriter = Nothing
			Try
				Dim xml As String = Serialize
				Dim info As FileInfo = New FileInfo(fileName)
				sw = info.CreateText
				sw.WriteLine(xml)
				sw.Close
			Finally
				If (Not (sw) Is Nothing) Then
					sw.Dispose
				End If
			End Try
		End Sub
		
		''' <summary>
		''' Never throws; obj is Nothing when the file is missing, unreadable or unparsable.
		''' </summary>
		Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ConsultarNfseFaixaRespostaListaNfse, ByRef exception As System.Exception) As Boolean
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
		
		Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ConsultarNfseFaixaRespostaListaNfse) As Boolean
			Dim exception As System.Exception = Nothing
			Return LoadFromFile(fileName, obj, exception)
		End Function
		
		''' <summary>
		''' Reads the whole file, closes it, then parses the text with Deserialize(xml).
		''' </summary>
		Public Shared Function LoadFromFile(ByVal fileName As String) As ConsultarNfseFaixaRespostaListaNfse
			Dim file As FileStream = Nothing
			Dim sr As StreamReader = Nothing
			Try
				file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
				sr = New StreamReader(file)
				Dim xml As String = sr.ReadToEnd()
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
	
	''' <summary>
	''' Content of a Faixa element: the initial number at Order 0, then the final number at Order 1.
	''' Both are held as text that the schema types nonNegativeInteger.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
	Public Class ConsultarNfseFaixaEnvioFaixa
		
		Private numeroNfseInicialField As String
		
		Private numeroNfseFinalField As String
		
		Private Shared sSerializer As System.Xml.Serialization.XmlSerializer
		
		Public Sub New()
			MyBase.New
		End Sub
		
		<System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=0)>  _
		Public Property NumeroNfseInicial() As String
			Get
				Return Me.numeroNfseInicialField
			End Get
			Set
				Me.numeroNfseInicialField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=1)>  _
		Public Property NumeroNfseFinal() As String
			Get
				Return Me.numeroNfseFinalField
			End Get
			Set
				Me.numeroNfseFinalField = value
			End Set
		End Property
		
		Private Shared ReadOnly Property Serializer() As System.Xml.Serialization.XmlSerializer
			Get
				If (sSerializer Is Nothing) Then
					' A separate cached serializer for this type, built on first use.
					sSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ConsultarNfseFaixaEnvioFaixa))
				End If
				Return sSerializer
			End Get
		End Property
		
		''' <summary>
		''' Returns this range as XML text through the same in-memory round trip as the other
		''' classes.
		''' </summary>
		Public Overridable Function Serialize() As String
			Dim sr As StreamReader = Nothing
			Dim ms As MemoryStream = Nothing
			Dim xml As String
			
			Try
				ms = New MemoryStream
				Serializer.Serialize(ms, Me)
				ms.Seek(0, SeekOrigin.Begin)
				sr = New StreamReader(ms)
				xml = sr.ReadToEnd()
			Finally
				If (Not (sr) Is Nothing) Then
					sr.Dispose
				End If
				
				If (Not (ms) Is Nothing) Then
					ms.Dispose
				End If
			End Try
			Return xml
		End Function
		
		''' <summary>
		''' Never throws; on failure obj is Nothing and exception holds the cause.
		''' </summary>
		Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ConsultarNfseFaixaEnvioFaixa, ByRef exception As System.Exception) As Boolean
			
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
		
		Public Shared Function Deserialize(ByVal xml As String, ByRef obj As ConsultarNfseFaixaEnvioFaixa) As Boolean
			Dim exception As System.Exception = Nothing
			Return Deserialize(xml, obj, exception)
		End Function
		
		''' <summary>
		''' Throws on Nothing or unparsable text.
		''' </summary>
		Public Shared Function Deserialize(ByVal xml As String) As ConsultarNfseFaixaEnvioFaixa
			Dim sr As StringReader = Nothing
			
			Try
				sr = New StringReader(xml)
				Return CType(Serializer.Deserialize(System.Xml.XmlReader.Create(sr)), ConsultarNfseFaixaEnvioFaixa)
			Finally
				If (Not (sr) Is Nothing) Then
					sr.Dispose
				End If
			End Try
		End Function
		
		Public Overridable Function SaveToFile(ByVal fileName As String, ByRef exception As System.Exception) As Boolean
			exception = Nothing
			
			Try
				SaveToFile(fileName)
				Return True
			Catch ex As Exception
				exception = ex
				Return False
			End Try
		End Function
		
		''' <summary>
		''' Serializes first, so a failure leaves any existing file intact, then overwrites the file
		''' as UTF-8.
		''' </summary>
		Public Overridable Sub SaveToFile(ByVal fileName As String)
			Dim sw As StreamWriter = Nothing
			Try
				Dim xml As String = Serialize
				Dim info As FileInfo = New FileInfo(fileName)
				sw = info.CreateText
				sw.WriteLine(xml)
				sw.Close
			Finally
				If (Not (sw) Is Nothing) Then
					sw.Dispose
				End If
			End Try
		End Sub
		
		''' <summary>
		''' Never throws; obj is Nothing on any open, read or parse failure.
		''' </summary>
		Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ConsultarNfseFaixaEnvioFaixa, ByRef exception As System.Exception) As Boolean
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
		
		Public Shared Function LoadFromFile(ByVal fileName As String, ByRef obj As ConsultarNfseFaixaEnvioFaixa) As Boolean
			Dim exception As System.Exception = Nothing
			Return LoadFromFile(fileName, obj, exception)
		End Function
		
		''' <summary>
		''' A missing file throws FileNotFoundException; otherwise the text goes through
		''' Deserialize(xml).
		''' </summary>
		Public Shared Function LoadFromFile(ByVal fileName As String) As ConsultarNfseFaixaEnvioFaixa
			Dim file As FileStream = Nothing
			Dim sr As StreamReader = Nothing
			Try
				file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
				sr = New StreamReader(file)
				Dim xml As String = sr.ReadToEnd()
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
