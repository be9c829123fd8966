' Maps a field in the cte namespace whose XML text is the letter P or T.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' With no XmlEnum attributes, the serializer writes the member names themselves. P is 0 and T
    ''' is 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")>
    <Serializable>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    Public Enum rodoVeicTpProp
        ''' <remarks/>
        P 'Própria

        ''' <remarks/>
        T 'Terceiro
    End Enum

End Namespace
