' Maps four totals groups of the evtTotal v1_03_00 return onto plain classes that XmlSerializer
' fills and reads. None of these classes holds logic or state beyond its properties. Every
' property has an XmlElement Order, which fixes the child sequence for both writing and reading.
' XmlSerializer rejects a type that orders some serialized members and not others, so any new
' property here needs its own Order. Amounts are held as String, so the XML text is kept exactly
' as received and nothing here parses numbers or applies a culture.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v1_3_0.RetornoTotalizadorEvento

''' <summary>
''' AnonymousType with a Namespace makes the class stand for an inline element definition: its child
''' elements are qualified with the evtTotal namespace, and no named schema type is produced for it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalInfoTotalRPrest

#Region "Propriedades"

    ''' <summary>
    ''' Byte means XmlSerializer converts the element text to a number; text outside 0 to 255 or
    ''' containing non-digits makes deserialization throw, and an absent element leaves 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property tpInscTomador() As Byte

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property nrInscTomador() As String

    ''' <summary>
    ''' A value of "1500.00" stays the string "1500.00"; summing or comparing amounts needs an
    ''' explicit conversion outside these classes.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrTotalBaseRet() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property vlrTotalRetPrinc() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property vlrTotalRetAdic() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
    Public Property vlrTotalNRetPrinc() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
    Public Property vlrTotalNRetAdic() As String

#End Region

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalInfoTotalRRecEspetDesp

#Region "Propriedades"

    ''' <summary>
    ''' Follows the same string-for-amount rule as the class above; this group carries only totals,
    ''' with no identifying element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property vlrReceitaTotal() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property vlrCPApurTotal() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrCPSuspTotal() As String

#End Region

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalInfoTotalRRecRepAD

#Region "Propriedades"

    ''' <summary>
    ''' Kept as String rather than a number so that leading zeros in the registration number survive
    ''' a read and a write.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property cnpjAssocDesp() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property vlrTotalRep() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrTotalRet() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property vlrTotalNRet() As String
#End Region

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalInfoTotalRTom

#Region "Propriedades"

    ''' <summary>
    ''' Carries the same amounts as ReinfEvtTotalInfoTotalRPrest, but starts with cnpjPrestador
    ''' instead of the tomador type and number, so its Orders run 0 to 5 rather than 0 to 6.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property cnpjPrestador() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property vlrTotalBaseRet() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrTotalRetPrinc() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property vlrTotalRetAdic() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property vlrTotalNRetPrinc() As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
    Public Property vlrTotalNRetAdic() As String

#End Region

End Class

End Namespace
