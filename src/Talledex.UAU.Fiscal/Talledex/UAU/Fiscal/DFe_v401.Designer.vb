Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.Talledex.UAU.Fiscal
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class KeyInfoType
        
        Private itemsField As List(Of Object)
        
        Private itemsElementNameField As List(Of ItemsChoiceType2)
        
        Private textField As List(Of String)
        
        Private idField As String
        
        <System.Xml.Serialization.XmlAnyElementAttribute(Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("KeyName", GetType(String), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("KeyValue", GetType(KeyValueType), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("MgmtData", GetType(String), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("PGPData", GetType(PGPDataType), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("RetrievalMethod", GetType(RetrievalMethodType), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("SPKIData", GetType(SPKIDataType), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("X509Data", GetType(X509DataType), Order:=0),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As List(Of Object)
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName", Order:=1),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As List(Of ItemsChoiceType2)
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Text() As List(Of String)
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Sub New()
            MyBase.New
            Me.textField = New List(Of String)()
            Me.itemsElementNameField = New List(Of ItemsChoiceType2)()
            Me.itemsField = New List(Of Object)()
        End Sub
        
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New XmlSerializer(GetType(KeyInfoType))
                End If
                Return sSerializer
            End Get
        End Property
        
        ''' <summary>
        ''' Serializes current KeyInfoType object into an XML document
        ''' </summary>
        ''' <returns>string XML value</returns>
        Public Overridable Function Serialize() As String
            Dim reader As StreamReader = Nothing
            Dim ms As MemoryStream = Nothing
            Dim xml As String
            
            Try 
                ms = New MemoryStream
                
                '' Serializes current instance.
                Serializer.Serialize(ms, Me)
                ms.Seek(0, SeekOrigin.Begin)
                
                '' Reads the serialized instance.
                reader = New StreamReader(ms)
                xml = reader.ReadToEnd
            Finally 
                If (Not (reader) Is Nothing) Then
                    reader.Dispose
                End If
                
                If (Not (ms) Is Nothing) Then
                    ms.Dispose
                End If
            End Try
            
            Return xml
        End Function
        
        ''' <summary>
        ''' Deserializes workflow markup into an KeyInfoType object
        ''' </summary>
        ''' <param name="xml">string workflow markup to deserialize</param>
        ''' <param name="obj">Output KeyInfoType object</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if this KeyInfoType is deserialized, false otherwise</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As KeyInfoType, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function Deserialize(xml As String, ByRef obj As KeyInfoType) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        Public Shared Function Deserialize(xml As String) As KeyInfoType
            Dim stringReader As StringReader = Nothing
            
            Try 
                stringReader = New StringReader(xml)
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)),KeyInfoType)
            Finally 
                If (Not (stringReader) Is Nothing) Then
                    stringReader.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' Saves current KeyInfoType object into file
        ''' </summary>
        ''' <param name="fileName">full path of outupt xml file</param>
        ''' <param name="exception">output Exception value if failed</param>
        ''' <returns>true if can save KeyInfoType object, false otherwise</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            
            Try 
                SaveToFile(fileName)
                Return true
            Catch e As Exception
                exception = e
                Return false
            End Try
        End Function
        
        Public Overridable Sub SaveToFile(fileName As String)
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
        
        ''' <summary>
        ''' Load workflow markup from disk and deserialize it to an KeyInfoType object
        ''' </summary>
        ''' <param name="fileName">path of xml file</param>
        ''' <param name="obj">Output KeyInfoType object</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if this KeyInfoType object is deserialized, false otherwise</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As KeyInfoType, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As KeyInfoType) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        Public Shared Function LoadFromFile(fileName As String) As KeyInfoType
            Dim file As FileStream = Nothing
            Dim sr As StreamReader = Nothing
            
            Try 
                file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(file)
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
        
        Private Shared sSerializer As XmlSerializer
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class KeyValueType
        
        Private itemField As Object
        
        Private textField As List(Of String)
        
        <System.Xml.Serialization.XmlAnyElementAttribute(Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("DSAKeyValue", GetType(DSAKeyValueType), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("RSAKeyValue", GetType(RSAKeyValueType), Order:=0)>  _
        Public Property Item() As Object
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Text() As List(Of String)
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
        
        Public Sub New()
            MyBase.New
            Me.textField = New List(Of String)()
        End Sub
        
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New XmlSerializer(GetType(KeyValueType))
                End If
                Return sSerializer
            End Get
        End Property
        
        ''' <summary>
        ''' Serializes current KeyValueType object into an XML document
        ''' </summary>
        ''' <returns>string XML value</returns>
        Public Overridable Function Serialize() As String
            Dim reader As StreamReader = Nothing
            Dim ms As MemoryStream = Nothing
            Dim xml As String
            
            Try 
                ms = New MemoryStream
                
                '' Serializes current instance.
                Serializer.Serialize(ms, Me)
                ms.Seek(0, SeekOrigin.Begin)
                
                '' Reads the serialized instance.
                reader = New StreamReader(ms)
                xml = reader.ReadToEnd
            Finally 
                If (Not (reader) Is Nothing) Then
                    reader.Dispose
                End If
                
                If (Not (ms) Is Nothing) Then
                    ms.Dispose
                End If
            End Try
            
            Return xml
        End Function
        
        ''' <summary>
        ''' Deserializes workflow markup into an KeyValueType object
        ''' </summary>
        ''' <param name="xml">string workflow markup to deserialize</param>
        ''' <param name="obj">Output KeyValueType object</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if this KeyValueType is deserialized, false otherwise</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As KeyValueType, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function Deserialize(xml As String, ByRef obj As KeyValueType) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        Public Shared Function Deserialize(xml As String) As KeyValueType
            Dim stringReader As StringReader = Nothing
            
            Try 
                stringReader = New StringReader(xml)
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)),KeyValueType)
            Finally 
                If (Not (stringReader) Is Nothing) Then
                    stringReader.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' Saves current KeyValueType object into file
        ''' </summary>
        ''' <param name="fileName">full path of outupt xml file</param>
        ''' <param name="exception">output Exception value if failed</param>
        ''' <returns>true if can save KeyValueType object, false otherwise</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            
            Try 
                SaveToFile(fileName)
                Return true
            Catch e As Exception
                exception = e
                Return false
            End Try
        End Function
        
        Public Overridable Sub SaveToFile(fileName As String)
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
        
        ''' <summary>
        ''' Load workflow markup from disk and deserialize it to an KeyValueType object
        ''' </summary>
        ''' <param name="fileName">path of xml file</param>
        ''' <param name="obj">Output KeyValueType object</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if this KeyValueType object is deserialized, false otherwise</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As KeyValueType, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As KeyValueType) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        Public Shared Function LoadFromFile(fileName As String) As KeyValueType
            Dim file As FileStream = Nothing
            Dim sr As StreamReader = Nothing
            
            Try 
                file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(file)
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
        
        Private Shared sSerializer As XmlSerializer
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class RSAKeyValueType
        
        Private modulusField() As Byte
        
        Private exponentField() As Byte
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=0)>  _
        Public Property Modulus() As Byte()
            Get
                Return Me.modulusField
            End Get
            Set
                Me.modulusField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=1)>  _
        Public Property Exponent() As Byte()
            Get
                Return Me.exponentField
            End Get
            Set
                Me.exponentField = value
            End Set
        End Property
        
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New XmlSerializer(GetType(RSAKeyValueType))
                End If
                Return sSerializer
            End Get
        End Property
        
        ''' <summary>
        ''' Serializes current RSAKeyValueType object into an XML document
        ''' </summary>
        ''' <returns>string XML value</returns>
        Public Overridable Function Serialize() As String
            Dim reader As StreamReader = Nothing
            Dim ms As MemoryStream = Nothing
            Dim xml As String
            
            Try 
                ms = New MemoryStream
                
                '' Serializes current instance.
                Serializer.Serialize(ms, Me)
                ms.Seek(0, SeekOrigin.Begin)
                
                '' Reads the serialized instance.
                reader = New StreamReader(ms)
                xml = reader.ReadToEnd
            Finally 
                If (Not (reader) Is Nothing) Then
                    reader.Dispose
                End If
                
                If (Not (ms) Is Nothing) Then
                    ms.Dispose
                End If
            End Try
            
            Return xml
        End Function
        
        ''' <summary>
        ''' Deserializes workflow markup into an RSAKeyValueType object
        ''' </summary>
        ''' <param name="xml">string workflow markup to deserialize</param>
        ''' <param name="obj">Output RSAKeyValueType object</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if this RSAKeyValueType is deserialized, false otherwise</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As RSAKeyValueType, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function Deserialize(xml As String, ByRef obj As RSAKeyValueType) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        Public Shared Function Deserialize(xml As String) As RSAKeyValueType
            Dim stringReader As StringReader = Nothing
            
            Try 
                stringReader = New StringReader(xml)
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)),RSAKeyValueType)
            Finally 
                If (Not (stringReader) Is Nothing) Then
                    stringReader.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' Saves current RSAKeyValueType object into file
        ''' </summary>
        ''' <param name="fileName">full path of outupt xml file</param>
        ''' <param name="exception">output Exception value if failed</param>
        ''' <returns>true if can save RSAKeyValueType object, false otherwise</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            
            Try 
                SaveToFile(fileName)
                Return true
            Catch e As Exception
                exception = e
                Return false
            End Try
        End Function
        
        Public Overridable Sub SaveToFile(fileName As String)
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
        
        ''' <summary>
        ''' Load workflow markup from disk and deserialize it to an RSAKeyValueType object
        ''' </summary>
        ''' <param name="fileName">path of xml file</param>
        ''' <param name="obj">Output RSAKeyValueType object</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if this RSAKeyValueType object is deserialized, false otherwise</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As RSAKeyValueType, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As RSAKeyValueType) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        Public Shared Function LoadFromFile(fileName As String) As RSAKeyValueType
            Dim file As FileStream = Nothing
            Dim sr As StreamReader = Nothing
            
            Try 
                file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(file)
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
        
        Private Shared sSerializer As XmlSerializer
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class PGPDataType
        
        Private itemsField As List(Of Object)
        
        Private itemsElementNameField As List(Of ItemsChoiceType1)
        
        <System.Xml.Serialization.XmlAnyElementAttribute(Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("PGPKeyID", GetType(Byte()), DataType:="base64Binary", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("PGPKeyPacket", GetType(Byte()), DataType:="base64Binary", Order:=0),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As List(Of Object)
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName", Order:=1),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As List(Of ItemsChoiceType1)
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
            End Set
        End Property
        
        Public Sub New()
            MyBase.New
            Me.itemsElementNameField = New List(Of ItemsChoiceType1)()
            Me.itemsField = New List(Of Object)()
        End Sub
        
        Private Shared ReadOnly Property Serializer() As XmlSerializer
            Get
                If (sSerializer Is Nothing) Then
                    sSerializer = New XmlSerializer(GetType(PGPDataType))
                End If
                Return sSerializer
            End Get
        End Property
        
        ''' <summary>
        ''' Serializes current PGPDataType object into an XML document
        ''' </summary>
        ''' <returns>string XML value</returns>
        Public Overridable Function Serialize() As String
            Dim reader As StreamReader = Nothing
            Dim ms As MemoryStream = Nothing
            Dim xml As String
            
            Try 
                ms = New MemoryStream
                
                '' Serializes current instance.
                Serializer.Serialize(ms, Me)
                ms.Seek(0, SeekOrigin.Begin)
                
                '' Reads the serialized instance.
                reader = New StreamReader(ms)
                xml = reader.ReadToEnd
            Finally 
                If (Not (reader) Is Nothing) Then
                    reader.Dispose
                End If
                
                If (Not (ms) Is Nothing) Then
                    ms.Dispose
                End If
            End Try
            
            Return xml
        End Function
        
        ''' <summary>
        ''' Deserializes workflow markup into an PGPDataType object
        ''' </summary>
        ''' <param name="xml">string workflow markup to deserialize</param>
        ''' <param name="obj">Output PGPDataType object</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if this PGPDataType is deserialized, false otherwise</returns>
        Public Shared Function Deserialize(xml As String, ByRef obj As PGPDataType, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function Deserialize(xml As String, ByRef obj As PGPDataType) As Boolean
            Dim exception As Exception = Nothing
            Return Deserialize(xml, obj, exception)
        End Function
        
        Public Shared Function Deserialize(xml As String) As PGPDataType
            Dim stringReader As StringReader = Nothing
            
            Try 
                stringReader = New StringReader(xml)
                Return CType(Serializer.Deserialize(XmlReader.Create(stringReader)),PGPDataType)
            Finally 
                If (Not (stringReader) Is Nothing) Then
                    stringReader.Dispose
                End If
            End Try
        End Function
        
        ''' <summary>
        ''' Saves current PGPDataType object into file
        ''' </summary>
        ''' <param name="fileName">full path of outupt xml file</param>
        ''' <param name="exception">output Exception value if failed</param>
        ''' <returns>true if can save PGPDataType object, false otherwise</returns>
        Public Overridable Function SaveToFile(fileName As String, ByRef exception As Exception) As Boolean
            exception = Nothing
            
            Try 
                SaveToFile(fileName)
                Return true
            Catch e As Exception
                exception = e
                Return false
            End Try
        End Function
        
        Public Overridable Sub SaveToFile(fileName As String)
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
        
        ''' <summary>
        ''' Load workflow markup from disk and deserialize it to an PGPDataType object
        ''' </summary>
        ''' <param name="fileName">path of xml file</param>
        ''' <param name="obj">Output PGPDataType object</param>
        ''' <param name="exception">output Exception value if deserialize failed</param>
        ''' <returns>true if this PGPDataType object is deserialized, false otherwise</returns>
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As PGPDataType, ByRef exception As Exception) As Boolean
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
        
        Public Shared Function LoadFromFile(fileName As String, ByRef obj As PGPDataType) As Boolean
            Dim exception As Exception = Nothing
            Return LoadFromFile(fileName, obj, exception)
        End Function
        
        Public Shared Function LoadFromFile(fileName As String) As PGPDataType
            Dim file As FileStream = Nothing
            Dim sr As StreamReader = Nothing
            
            Try 
                file = New FileStream(fileName, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(file)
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
        
        Private Shared sSerializer As XmlSerializer
    End Class
    
End Namespace
