Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Codes are always two digits, "00" to "05", so reading "5" or "005" throws. The implicit
    ''' values 0 to 5 equal the codes as numbers, so CInt(Item05) is 5.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")>
    <Serializable>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte")>
    Public Enum rodoVeicTpCar

        ''' <remarks/>
        <XmlEnumAttribute("00")>
        Item00 'Não aplicável

        ''' <remarks/>
        <XmlEnumAttribute("01")>
        Item01 'Aberta

        ''' <remarks/>
        <XmlEnumAttribute("02")>
        Item02 'Fechada / Baú

        ''' <remarks/>
        <XmlEnumAttribute("03")>
        Item03 'Granelera

        ''' <remarks/>
        <XmlEnumAttribute("04")>
        Item04 'Porta Container

        ''' <remarks/>
        <XmlEnumAttribute("05")>
        Item05 'Sider
    End Enum

End Namespace
