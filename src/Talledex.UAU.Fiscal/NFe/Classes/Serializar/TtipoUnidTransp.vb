' Declares an enum for a field in the cte namespace whose XML text is one of the digits 1 to 7.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' The members have no explicit values, so Item1 is 0 and Item7 is 6. Converting a member to an
    ''' integer gives one less than its XML text.
    ''' </summary>
    <Serializable>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
    <XmlType(Namespace:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TtipoUnidTransp
        ''' <remarks/>
        <XmlEnum("1")>
        Item1

        ''' <remarks/>
        <XmlEnum("2")>
        Item2

        ''' <remarks/>
        <XmlEnum("3")>
        Item3

        ''' <remarks/>
        <XmlEnum("4")>
        Item4

        ''' <remarks/>
        <XmlEnum("5")>
        Item5

        ''' <remarks/>
        <XmlEnum("6")>
        Item6

        ''' <remarks/>
        <XmlEnum("7")>
        Item7
    End Enum

End Namespace
