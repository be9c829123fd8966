' Serializes the launch actions C and D by name, as an anonymous type in the given XML namespace.
Namespace Importacao

    <System.SerializableAttribute(), _
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.sistema-gestao.example")> _
    Public Enum LANCAMENTO_ACAO

        C

        D

    End Enum
End Namespace
