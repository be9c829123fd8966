Imports System.Xml.Serialization

Namespace Prospects.ImportacaoProspect

''' <remarks/>
Public Enum LoteProspectProspectImpPessoasFisicaRegCasamento_ppf

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("0")>
    Item0

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>
    Item1

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("2")>
    Item2
End Enum

''' <remarks/>
Public Enum LoteProspectProspectImpPessoasFisicaTipoEndEmp_ppf

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("0")>
    Item0

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>
    Item1
End Enum

''' <remarks/>
Public Enum TEstadoCivil

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("0")>
    Item0

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>
    Item1

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("2")>
    Item2

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("3")>
    Item3

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("4")>
    Item4

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("5")>
    Item5

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("6")>
    Item6
End Enum

''' <remarks/>
Public Enum TPesFisJur

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("0")>
    Item0

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>
    Item1
End Enum

''' <remarks/>
Public Enum TSexo

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("0")>
    Item0

    ''' <remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>
    Item1
End Enum

End Namespace
