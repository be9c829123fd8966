' Holds parts of an XML Signature as plain classes that XmlSerializer maps to and from the XML
' Signature namespace: the SignedInfo canonicalization and signature methods, a Transform and an
' X509Data certificate. Each value is kept in a private field behind a property. Each value also
' has a Boolean property with the same name plus Specified, and XmlSerializer writes the value
' only while that flag is True and raises the flag when it reads the value in. Both constructors
' only set these flags, so a caller must assign a value and also raise its flag before
' serializing, or the value is left out.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.Certificado
    
    ''' <summary>
    ''' Declared as an anonymous type, so it has no schema type name of its own and is written only
    ''' as the content of the element that holds it.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class SignedInfoTypeCanonicalizationMethod
        
        ''' <summary>
        ''' Algorithm text for the XML attribute; it is written only while _AlgorithmSpecified is
        ''' True.
        ''' </summary>
        Private _Algorithm As String
        
        Private _AlgorithmSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' A new instance has the flag False, so it serializes with no Algorithm attribute,
            ' even after Algorithm is assigned, until AlgorithmSpecified is also set.
            Me.AlgorithmSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            ' The flag does not supply a value: New(True) still leaves Algorithm as Nothing until
            ' it is assigned.
            Me.AlgorithmSpecified = specified
        End Sub
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")>  _
        Public Property Algorithm() As String
            Get
                Return Me._Algorithm
            End Get
            Set
                ' Assigning a value here does not raise AlgorithmSpecified; the two properties are
                ' set independently.
                Me._Algorithm = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AlgorithmSpecified() As Boolean
            Get
                Return Me._AlgorithmSpecified
            End Get
            Set
                ' XmlIgnore keeps the flag itself out of the XML. The serializer finds the flag
                ' only through its name, so renaming either property breaks the pairing.
                Me._AlgorithmSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class SignedInfoTypeSignatureMethod
        
        ''' <summary>
        ''' Same value-plus-flag pairing as SignedInfoTypeCanonicalizationMethod: Algorithm reaches
        ''' the output only when AlgorithmSpecified is True.
        ''' </summary>
        Private _Algorithm As String
        
        Private _AlgorithmSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            Me.AlgorithmSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me.AlgorithmSpecified = specified
        End Sub
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")>  _
        Public Property Algorithm() As String
            Get
                Return Me._Algorithm
            End Get
            Set
                Me._Algorithm = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AlgorithmSpecified() As Boolean
            Get
                Return Me._AlgorithmSpecified
            End Get
            Set
                Me._AlgorithmSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class TransformType
        
        ''' <summary>
        ''' The XmlElement attribute writes each array item as its own XPath element, repeated in
        ''' array order directly inside the Transform with no wrapping element.
        ''' </summary>
        Private _XPath() As String
        
        Private _XPathSpecified As Boolean
        
        ''' <summary>
        ''' An enum is a value type and always holds some member, so AlgorithmSpecified is the only
        ''' way to leave this attribute out.
        ''' </summary>
        Private _Algorithm As Global.Talledex.UAU.Fiscal.Certificado.TTransformURI
        
        Private _AlgorithmSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' Both flags start False and can be raised separately, so XPath and Algorithm are
            ' shown or hidden independently.
            MyBase.New
            Me.XPathSpecified = false
            Me.AlgorithmSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            ' One value for both flags; change either one afterwards if only one member should be
            ' written.
            MyBase.New
            Me.XPathSpecified = specified
            Me.AlgorithmSpecified = specified
        End Sub
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("XPath")>  _
        Public Property XPath() As String()
            Get
                Return Me._XPath
            End Get
            Set
                ' Setting XPath leaves XPathSpecified as it was.
                Me._XPath = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property XPathSpecified() As Boolean
            Get
                Return Me._XPathSpecified
            End Get
            Set
                Me._XPathSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Algorithm() As Global.Talledex.UAU.Fiscal.Certificado.TTransformURI
            Get
                Return Me._Algorithm
            End Get
            Set
                Me._Algorithm = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AlgorithmSpecified() As Boolean
            Get
                Return Me._AlgorithmSpecified
            End Get
            Set
                Me._AlgorithmSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class X509DataType
        
        ''' <summary>
        ''' base64Binary makes the serializer write these bytes as base64 text and turn that text
        ''' back into bytes on reading.
        ''' </summary>
        Private _X509Certificate() As Byte
        
        Private _X509CertificateSpecified As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            Me.X509CertificateSpecified = false
        End Sub
        
        '''<remarks/>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me.X509CertificateSpecified = specified
        End Sub
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property X509Certificate() As Byte()
            Get
                Return Me._X509Certificate
            End Get
            Set
                ' The array reference is stored as given, so later changes to its contents show up
                ' in the next serialization.
                Me._X509Certificate = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property X509CertificateSpecified() As Boolean
            Get
                Return Me._X509CertificateSpecified
            End Get
            Set
                ' Raise this together with setting X509Certificate; while the flag is False the
                ' certificate element is left out.
                Me._X509CertificateSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
