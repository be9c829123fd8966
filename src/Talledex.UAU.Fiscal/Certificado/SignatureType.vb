' Maps a signature onto nested classes that XmlSerializer reads and writes. SignatureType is the
' Signature root and holds SignedInfo, the signature value bytes and the key info. SignedInfo
' names the canonicalization and signature methods and holds one Reference, whose transforms,
' digest method and digest value describe how the signed content was hashed. KeyInfo wraps
' X509Data, which carries one certificate as raw bytes. The algorithm classes give their URIs
' default values, so a new instance already names canonical XML 1.0, RSA-SHA1 and SHA-1 unless a
' caller overrides them.
Imports System.Xml.Serialization

' The XML signature (xmldsig) types of the signed returns and events, as the schema generator writes
' them from xmldsig-core-schema_v1.01.xsd, beside TTransformURI of the same schema.

Namespace Certificado

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#"),
     System.Xml.Serialization.XmlRootAttribute("Signature", [Namespace]:="http://www.w3.org/2000/09/xmldsig#", IsNullable:=False)>
    Partial Public Class SignatureType

        ''' <summary>
        ''' These auto-properties have no Specified flag and start as Nothing. XmlSerializer leaves
        ''' out any element whose value is Nothing, so each part must be assigned before
        ''' serializing.
        ''' </summary>
        Public Property SignedInfo As SignedInfoType

        Public Property SignatureValue As SignatureValueType

        Public Property KeyInfo As KeyInfoType

        ''' <summary>
        ''' An ID-typed attribute must be a legal XML name that is unique in the document. It is not
        ''' written while Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Partial Public Class SignedInfoType

        Public Property CanonicalizationMethod As SignedInfoTypeCanonicalizationMethod

        Public Property SignatureMethod As SignedInfoTypeSignatureMethod

        ''' <summary>
        ''' This is a single object, not an array, so this shape holds exactly one Reference per
        ''' SignedInfo.
        ''' </summary>
        Public Property Reference As ReferenceType

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Partial Public Class SignedInfoTypeCanonicalizationMethod

        ''' <summary>
        ''' The initializer runs on construction, so both new and deserialized instances start with
        ''' this URI. On read, a value found in the XML replaces it, and if the attribute is absent
        ''' the default stays.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")>
        Public Property Algorithm As String = "http://www.w3.org/TR/2001/REC-xml-c14n-20010315"
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Partial Public Class SignedInfoTypeSignatureMethod

        ''' <summary>
        ''' A verifier checks SignatureValue with the algorithm this URI names, so the value must be
        ''' computed with RSA over SHA-1 unless this is changed.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")>
        Public Property Algorithm As String = "http://www.w3.org/2000/09/xmldsig#rsa-sha1"
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Partial Public Class ReferenceType

        ''' <summary>
        ''' Each entry becomes a Transform element inside a single Transforms wrapper, and xmldsig
        ''' applies the transforms in array order before digesting.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Transform", IsNullable:=False)>
        Public Property Transforms As TransformType()

        Public Property DigestMethod As ReferenceTypeDigestMethod

        ''' <summary>
        ''' With base64Binary the serializer converts between bytes and base64 text, so callers
        ''' assign the raw digest bytes, not an encoded string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>
        Public Property DigestValue As Byte()

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id As String

        ''' <summary>
        ''' In xmldsig, a value of "#" followed by an ID points to the element in the same document
        ''' that carries that ID attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")>
        Public Property URI As String

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")>
        Public Property Type As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Partial Public Class ReferenceTypeDigestMethod

        ''' <summary>
        ''' DigestValue must hold a hash made with this same algorithm, or it will not match when
        ''' recomputed.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="anyURI")>
        Public Property Algorithm As String = "http://www.w3.org/2000/09/xmldsig#sha1"
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Partial Public Class TransformType

        ''' <summary>
        ''' XmlElement on an array writes each XPath as a repeated child of Transform with no
        ''' wrapper, unlike Transforms, which uses one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("XPath")>
        Public Property XPath As String()

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property Algorithm As TTransformURI
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Partial Public Class SignatureValueType

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id As String

        ''' <summary>
        ''' XmlText makes these bytes the element's base64 text content, next to the optional Id
        ''' attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlTextAttribute(DataType:="base64Binary")>
        Public Property Value As Byte()
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Partial Public Class KeyInfoType

        Public Property X509Data As X509DataType

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
    Partial Public Class X509DataType

        ''' <summary>
        ''' Holds one certificate. Under xmldsig, the bytes are the DER-encoded certificate, which
        ''' the serializer writes as base64 text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>
        Public Property X509Certificate As Byte()
    End Class

End Namespace
