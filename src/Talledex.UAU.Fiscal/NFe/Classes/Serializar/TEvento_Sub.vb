' Small enumerations for NF-e XML fields, each member pinned to an explicit integer equal to its
' XmlEnum text read as a number. Because the integers are explicit, reordering members changes
' nothing. No enum here has a member equal to 0, so a field left at its default 0 is undefined and
' XmlSerializer refuses to write it. On reading, text outside the listed strings fails.
Namespace NFe.Classes.Serializar

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TMod

        ''' <summary>
        ''' The integer equals the number in the text, so CInt(TMod.Modelo_57) is 57.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("55")>
        Modelo_55 = 55

        <System.Xml.Serialization.XmlEnumAttribute("57")>
        Modelo_57 = 57

        <System.Xml.Serialization.XmlEnumAttribute("65")>
        Modelo_65 = 65
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TIndDoacao

        ''' <summary>
        ''' The only member is 1, written as "1"; the type's default 0 is not a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Doacao = 1
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TNFeInfNFeDestIndIEDest

        ''' <summary>
        ''' Codes jump from 2 to 9, so integers 3 to 8 cast to this type are undefined and cannot be
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>
        ContribuinteICMS = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        ContribuinteInsentoICMS = 2

        <System.Xml.Serialization.XmlEnumAttribute("9")>
        ContribuinteSimOuNaoICMS = 9
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TNFeInfNFeDetImpostoCOFINSCOFINSAliqCST

        ''' <summary>
        ''' The integer drops the leading zero that the XML text keeps. CST_01 is 1 but is written
        ''' as "01", so formatting the integer plainly gives "1", not the code.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("01")>
        CST_01 = 1

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        CST_02 = 2
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TNFeInfNFeDetImpostoCOFINSCOFINSNTCST

        ''' <summary>
        ''' The same two-digit rule applies; the integers run from 4 to 9 without gaps.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("04")>
        CST_04 = 4

        <System.Xml.Serialization.XmlEnumAttribute("05")>
        CST_05 = 5

        <System.Xml.Serialization.XmlEnumAttribute("06")>
        CST_06 = 6

        <System.Xml.Serialization.XmlEnumAttribute("07")>
        CST_07 = 7

        <System.Xml.Serialization.XmlEnumAttribute("08")>
        CST_08 = 8

        <System.Xml.Serialization.XmlEnumAttribute("09")>
        CST_09 = 9
    End Enum

End Namespace
