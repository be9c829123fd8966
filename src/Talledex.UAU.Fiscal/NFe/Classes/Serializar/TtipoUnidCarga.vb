Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Values start at 0 while codes start at 1, so casting a stored code is off by one: CType(1,
    ''' TtipoUnidCarga) is Item2.
    ''' </summary>
    <Serializable>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
    <XmlType(Namespace:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TtipoUnidCarga
        ''' <remarks/>
        <XmlEnum("1")>
        Item1 'Tipo de Unidade de Carga: Contêiner

        ''' <remarks/>
        <XmlEnum("2")>
        Item2 'Tipo de Unidade de Carga: ULD

        ''' <remarks/>
        <XmlEnum("3")>
        Item3 'Tipo de Unidade de Carga: Pallet

        ''' <remarks/>
        <XmlEnum("4")>
        Item4 'Tipo de Unidade de Carga: Outros
    End Enum

End Namespace
