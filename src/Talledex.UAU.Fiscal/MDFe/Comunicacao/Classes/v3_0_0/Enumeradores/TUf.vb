' Maps each state code to a member whose XmlEnum text equals its name, so the serialized UF is
' exactly the two-letter code. The type has 28 members: 27 two-letter codes followed by EX.
' Because a name is both parsed and serialized, renaming one member changes both paths.
Imports System.Xml.Serialization

' The TUf simple type of the MDF-e schema (sigla da UF), as the schema generator writes it beside the
' other enumerations of this folder. MDFeUtil.ConverteUF parses the member name.

Namespace MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

    ''' <summary>
    ''' AnonymousType is not set, so this is the named schema type TUf and can be shared by every
    ''' element that declares it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TUf

        ''' <summary>
        ''' AC is the first member and so has value 0, the default of any unassigned TUf field. Such
        ''' a field serializes as "AC" rather than empty.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("AC")> _
        AC

        <System.Xml.Serialization.XmlEnumAttribute("AL")> _
        AL

        <System.Xml.Serialization.XmlEnumAttribute("AM")> _
        AM

        <System.Xml.Serialization.XmlEnumAttribute("AP")> _
        AP

        <System.Xml.Serialization.XmlEnumAttribute("BA")> _
        BA

        <System.Xml.Serialization.XmlEnumAttribute("CE")> _
        CE

        <System.Xml.Serialization.XmlEnumAttribute("DF")> _
        DF

        <System.Xml.Serialization.XmlEnumAttribute("ES")> _
        ES

        <System.Xml.Serialization.XmlEnumAttribute("GO")> _
        GO

        <System.Xml.Serialization.XmlEnumAttribute("MA")> _
        MA

        <System.Xml.Serialization.XmlEnumAttribute("MG")> _
        MG

        <System.Xml.Serialization.XmlEnumAttribute("MS")> _
        MS

        <System.Xml.Serialization.XmlEnumAttribute("MT")> _
        MT

        <System.Xml.Serialization.XmlEnumAttribute("PA")> _
        PA

        <System.Xml.Serialization.XmlEnumAttribute("PB")> _
        PB

        <System.Xml.Serialization.XmlEnumAttribute("PE")> _
        PE

        <System.Xml.Serialization.XmlEnumAttribute("PI")> _
        PI

        <System.Xml.Serialization.XmlEnumAttribute("PR")> _
        PR

        <System.Xml.Serialization.XmlEnumAttribute("RJ")> _
        RJ

        <System.Xml.Serialization.XmlEnumAttribute("RN")> _
        RN

        <System.Xml.Serialization.XmlEnumAttribute("RO")> _
        RO

        <System.Xml.Serialization.XmlEnumAttribute("RR")> _
        RR

        <System.Xml.Serialization.XmlEnumAttribute("RS")> _
        RS

        <System.Xml.Serialization.XmlEnumAttribute("SC")> _
        SC

        <System.Xml.Serialization.XmlEnumAttribute("SE")> _
        SE

        <System.Xml.Serialization.XmlEnumAttribute("SP")> _
        SP

        ''' <summary>
        ''' TO is a Visual Basic keyword, so it is bracketed. Reflection and Enum parsing still see
        ''' the name TO.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("TO")> _
        [TO]

        ''' <summary>
        ''' EX is last, with value 27; inserting a member before it would change that value.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("EX")> _
        EX

    End Enum

End Namespace
