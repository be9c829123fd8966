' Gives the XML serializer the fixed text of MDF-e event descriptions and flags. Each enum has
' exactly one member, so a field of any of these types can only ever be written as that one value.
' Being first, that member is also 0, the value an unassigned field already holds.
Imports System.Xml.Serialization

' Enumerations of the MDF-e schema (event descriptions, high-performance and re-delivery flags) that
' the event and type classes use, as the schema generator writes them beside Enum3_0_0.

Namespace MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

    ''' <summary>
    ''' AnonymousType:=True binds this type to the element that declares it inline in the schema, so
    ''' it has no schema type name of its own. Its values are read and written in the MDF-e
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum evCancMDFeDescEvento

        ''' <summary>
        ''' The XmlEnum text, not the member name, is what gets serialized; here the two happen to
        ''' match.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("Cancelamento")> _
        Cancelamento

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum evEncMDFeDescEvento

        <System.Xml.Serialization.XmlEnumAttribute("Encerramento")> _
        Encerramento

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum rodoInfANTTInfPagIndAltoDesemp

        ''' <summary>
        ''' Item1 is written as the text "1". Since it is the only member and equals 0, a field of
        ''' this type writes "1" whenever it is emitted, set or not.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        Item1

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TMDFeInfMDFeInfMunDescargaInfCTeIndReentrega

        ''' <summary>
        ''' The three re-delivery flags for CT-e, NF-e and transported MDF-e entries share this
        ''' one-member "1" shape.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        Item1

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TMDFeInfMDFeInfMunDescargaInfNFeIndReentrega

        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        Item1

    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TMDFeInfMDFeInfMunDescargaInfMDFeTranspIndReentrega

        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        Item1

    End Enum

End Namespace
