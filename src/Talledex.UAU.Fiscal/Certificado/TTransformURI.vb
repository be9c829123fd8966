' Maps the two XML-signature transform URIs to enum members, so XmlSerializer writes and reads the
' full URI text in the xmldsig namespace instead of the member names.
Imports System.Xml.Serialization


Namespace Certificado


    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.Xml.Serialization.XmlType(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Enum TTransformURI


        <System.Xml.Serialization.XmlEnumAttribute("http://www.w3.org/2000/09/xmldsig#enveloped-signature")> _
        httpwwww3org200009xmldsigenvelopedsignature

        <System.Xml.Serialization.XmlEnumAttribute("http://www.w3.org/TR/2001/REC-xml-c14n-20010315")> _
        httpwwww3orgTR2001RECxmlc14n20010315

    End Enum


End Namespace
