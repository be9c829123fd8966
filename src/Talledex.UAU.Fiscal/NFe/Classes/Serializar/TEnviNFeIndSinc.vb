' Two-valued flag for NF-e submission XML. Assincrono is implicitly 0, so it is the default and is
' written as "0"; Sincrono is 1 and is written as "1".
Namespace NFe.Classes.Serializar

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TEnviNFeIndSinc

        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Assincrono

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Sincrono
    End Enum

End Namespace
