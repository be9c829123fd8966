' Maps a field in the cte namespace to the two-digit XML codes "00" to "06".
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Matching is by exact text, so "01" reads as Item01 but "1" is rejected. The members take the
    ''' implicit values 0 to 6, so Item06 converts to 6 and is written as "06".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")>
    <Serializable>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    Public Enum rodoVeicTpRod

        ''' <remarks/>
        <XmlEnumAttribute("00")>
        Item00 'Não Aplicável

        ''' <remarks/>
        <XmlEnumAttribute("01")>
        Item01 'Truck

        ''' <remarks/>
        <XmlEnumAttribute("02")>
        Item02 'Toco

        ''' <remarks/>
        <XmlEnumAttribute("03")>
        Item03 'Cavalo Mecânico

        ''' <remarks/>
        <XmlEnumAttribute("04")>
        Item04 'VAN

        ''' <remarks/>
        <XmlEnumAttribute("05")>
        Item05 'Utilitário

        ''' <remarks/>
        <XmlEnumAttribute("06")>
        Item06 'Outros
    End Enum

End Namespace
