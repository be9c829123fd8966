' Maps a two-valued field in the cte namespace to the XML text "0" or "1".
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Item0 and Item1 take the implicit values 0 and 1, which match their text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")>
    <Serializable>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    Public Enum rodoLota

        ''' <remarks/>
        <XmlEnumAttribute("0")>
        Item0

        ''' <remarks/>
        <XmlEnumAttribute("1")>
        Item1
    End Enum

End Namespace
