Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace ClassesXML.ReimpressaoBoletoOffline

    ''' <summary>
    ''' Root of the offline slip load: one list per exchanged table. Each list is written as a
    ''' wrapper element named after the property, holding one element per item named after the
    ''' item class. The lists are created with the instance, so a load without a table reads as
    ''' an empty list.
    ''' </summary>
    Public Class BoletoOff
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property Boletos As New List(Of BoletoXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property CobrancasPadrao As New List(Of CobrancaPadraoXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property ConfigPadraoEmail As New List(Of ConfigPadraoEmailXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property ContasReceber As New List(Of ContasReceberXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property CustasTipos As New List(Of CustasTipoXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property DescontosContratos As New List(Of DescontoContratoXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property DescontosCustas As New List(Of DescontoCustasXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property Empresas As New List(Of EmpresasXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property ItensVendas As New List(Of ItensVendaXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property MensBoletos As New List(Of MensBoletoXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property Obras As New List(Of ObrasXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property Pessoas As New List(Of PessoasXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property RecebAuto As New List(Of RecebAutoXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property TaxaBoleto As New List(Of TaxaBoletoXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property UnidadesPer As New List(Of UnidadePerXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property VendasDescontoImposto As New List(Of VendaDescontoImpostoXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property Vendas As New List(Of VendasXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property VendasRecebidas As New List(Of VendasRecebidasXML)
        <XmlArray(Form:=XmlSchemaForm.Unqualified)>
        Public Property BoletoParaExcluir As New List(Of BoletoParaExcluirXML)
    End Class

End Namespace
