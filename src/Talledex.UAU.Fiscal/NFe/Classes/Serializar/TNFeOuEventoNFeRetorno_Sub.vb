' Defines two enumerations of IPI situation codes for NF-e XML, one for a non-taxed group and one
' for a taxed group. Each member's integer equals its code, while the XML text keeps two digits,
' so CST_03 is 3 but is written as "03". The two types share no codes, so a value from one is
' never a defined member of the other.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TIpiIPINTCST

        ''' <summary>
        ''' Values jump from 5 to 51, so integers 6 to 50 are not members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("01")>
        CST_01 = 1

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        CST_02 = 2

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        CST_03 = 3

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        CST_04 = 4

        <System.Xml.Serialization.XmlEnumAttribute("05")>
        CST_05 = 5

        <System.Xml.Serialization.XmlEnumAttribute("51")>
        CST_51 = 51

        <System.Xml.Serialization.XmlEnumAttribute("52")>
        CST_52 = 52

        <System.Xml.Serialization.XmlEnumAttribute("53")>
        CST_53 = 53

        <System.Xml.Serialization.XmlEnumAttribute("54")>
        CST_54 = 54

        <System.Xml.Serialization.XmlEnumAttribute("55")>
        CST_55 = 55
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TIpiIPITribCST

        ''' <summary>
        ''' CST_00 is 0, the enum default, so an unassigned field of this type is written as "00"
        ''' instead of failing.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("00")>
        CST_00 = 0

        <System.Xml.Serialization.XmlEnumAttribute("49")>
        CST_49 = 49

        <System.Xml.Serialization.XmlEnumAttribute("50")>
        CST_50 = 50

        <System.Xml.Serialization.XmlEnumAttribute("99")>
        CST_99 = 99
    End Enum


End Namespace
