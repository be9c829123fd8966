' Plain XmlSerializer shape for one record, with each auto-property mapped to an unqualified
' element of the same name. Unlike the sibling classes, it has no Nullable backing fields. Every
' property is therefore always readable, and a value-type property that was never assigned
' serializes as 0.
Imports System.Xml
Imports System.Xml.Serialization


Namespace ClassesXML.ReimpressaoBoletoOffline
    Public Class DescontoCustasXML

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Empresa As Int16

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Obra As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroVenda As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Tipo As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroParcela As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroParcelaGeral As Integer

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Numero As Int16

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ValorCustas As Double

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property UsrCad As String

        ''' <summary>
        ''' DataCad is written as xs:date, so only the calendar day round-trips and the time part is
        ''' lost.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataCad As Date

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroCtp As Int32


        ''' <summary>
        ''' These three Byte properties serialize as xs:unsignedByte, so values must fit 0 to 255. A
        ''' missing element leaves them at 0.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarTaxaAdm As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property RepassarLocador As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CobrarCPMF As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Obs As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property CapRepasse As String

    End Class
End Namespace
