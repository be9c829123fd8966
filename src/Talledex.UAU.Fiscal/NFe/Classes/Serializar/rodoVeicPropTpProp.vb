' Maps a three-valued field in the cte namespace to the XML text "0", "1" or "2".
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' The implicit values run from 0 to 2, so each member's integer equals its text. Any other
    ''' text fails deserialization.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")>
    <Serializable>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    Public Enum rodoVeicPropTpProp

        ''' <remarks/>
        <XmlEnumAttribute("0")>
        Item0

        ''' <remarks/>
        <XmlEnumAttribute("1")>
        Item1

        ''' <remarks/>
        <XmlEnumAttribute("2")>
        Item2
    End Enum

End Namespace
