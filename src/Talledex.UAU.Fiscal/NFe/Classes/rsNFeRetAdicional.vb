' Declares two enums for XML serialization in the NFe portal namespace, with each member mapped to
' single-digit text. AnonymousType marks them as inline schema types that have no XML type name of
' their own.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization
Imports System.Xml

Namespace NFe.Classes

    ''' <summary>
    ''' Item0 and Item1 serialize as "0" and "1", and their underlying values are also 0 and 1
    ''' because none are given.
    ''' </summary>
    <SerializableAttribute(),
    GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
    XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum resNFeTpNF

        '''<remarks/>
        <XmlEnumAttribute("0")>
        Item0

        '''<remarks/>
        <XmlEnumAttribute("1")>
        Item1
    End Enum

    ''' <summary>
    ''' Underlying values here are the implicit 0, 1 and 2, so each is one less than its XML text
    ''' "1", "2" or "3".
    ''' </summary>
    <SerializableAttribute(),
    GeneratedCodeAttribute("System.Xml", "4.6.81.0"),
    XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum resNFeCSitNFe

        '''<remarks/>
        <XmlEnumAttribute("1")>
        Item1

        '''<remarks/>
        <XmlEnumAttribute("2")>
        Item2

        '''<remarks/>
        <XmlEnumAttribute("3")>
        Item3
    End Enum

End Namespace
