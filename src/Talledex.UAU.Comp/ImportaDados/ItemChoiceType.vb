' Xsd-generated serializable choice marker, Cpf or Cnpj, excluded from the emitted schema.
Imports System.Xml.Serialization

Namespace ImportaDados
<Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
XmlTypeAttribute(IncludeInSchema:=False)>
Public Enum ItemChoiceType
    Cpf
    Cnpj
End Enum
End Namespace
