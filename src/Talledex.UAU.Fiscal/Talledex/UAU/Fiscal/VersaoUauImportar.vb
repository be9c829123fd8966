' Choice enums generated for XmlSerializer from the ABRASF NFS-e and XML-signature schemas. They
' are declared under Global, so they sit in Talledex.UAU.Fiscal whatever the project's root
' namespace is. Every one sets IncludeInSchema False, and member names are the element names
' written, so Cnpj and Cpf keep the mixed case of the ABRASF elements. They are separate types
' from the same-named MDFe enums, which live in another namespace.
Namespace Global.Talledex.UAU.Fiscal

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IncludeInSchema:=False)> _
    Public Enum ItemChoiceType
        Cnpj
        Cpf
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", IncludeInSchema:=False)> _
    Public Enum ItemsChoiceType1
        ''' <summary>
        ''' "##any:" is the XmlSerializer name for the any-element branch, so Item stands for an
        ''' element from any namespace, not for an element named Item.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("##any:")> _
        Item
        PGPKeyID
        PGPKeyPacket
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", IncludeInSchema:=False)> _
    Public Enum ItemsChoiceType2
        <System.Xml.Serialization.XmlEnumAttribute("##any:")> _
        Item
        KeyName
        KeyValue
        MgmtData
        PGPData
        RetrievalMethod
        SPKIData
        X509Data
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", IncludeInSchema:=False)> _
    Public Enum ItemsChoiceType
        <System.Xml.Serialization.XmlEnumAttribute("##any:")> _
        Item
        X509CRL
        X509Certificate
        X509IssuerSerial
        X509SKI
        X509SubjectName
    End Enum

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd", IncludeInSchema:=False)> _
    Public Enum ItemsChoiceType3
        DataRecebimento
        ListaMensagemRetorno
        NumeroLote
        Protocolo
    End Enum

End Namespace
