' Describes one tax or discount line of a sale installment as XML for XmlSerializer, and each
' property is an unqualified element named after it. All members are plain auto-properties, so
' missing elements leave numbers at zero and strings at Nothing. Strings that are Nothing are left
' out when writing.
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace ClassesXML.ReimpressaoBoletoOffline
    Public Class VendaDescontoImpostoXML
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Empresa As Short
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property Obra As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroVenda As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property TipoParcela As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroParcela As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property NumeroParcelaGeral As Integer
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CodigoDescontoCon As String
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property CAP As String
        ''' <summary>
        ''' ValorBase, PorcentImposto and ValorImposto are stored independently. Nothing here
        ''' derives ValorImposto from the other two, so whatever values are assigned or read are
        ''' kept as given.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorBase As Double
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property PorcentImposto As Double
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property ValorImposto As Double
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property HistLanc As String
        ''' <summary>
        ''' TipoImposto is a Byte, so only 0 through 255 round-trip, and a larger value in the XML
        ''' makes deserialization fail.
        ''' </summary>
        <XmlElement(Form:=XmlSchemaForm.Unqualified)>
        Public Property TipoImposto As Byte
    End Class
End Namespace
