' Maps one docZip entry of a CT-e distribution reply for XmlSerializer in the portalfiscal cte
' namespace. It reads the NSU and schema attributes, and the element text, which arrives as base64
' and is decoded into a byte array.
Imports System.Xml.Serialization

Namespace CTe.Classes
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=False)> _
Public Class retDistDFeIntLoteDistDFeIntDocZipCTe

    Private nSUField As String

    Private schemaField As String

    Private valueField() As Byte

    ''' <summary>
    ''' The NSU is kept as a string, so leading zeros in the attribute survive.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
    Public Property NSU() As String
        Get
            Return Me.nSUField
        End Get
        Set(ByVal value As String)
            Me.nSUField = value
        End Set
    End Property

    ''' <summary>
    ''' DownloadArquivoCTe only unpacks entries whose schema equals "procCTe_v3.00.xsd" and skips
    ''' the rest.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property schema() As String
        Get
            Return Me.schemaField
        End Get
        Set(ByVal value As String)
            Me.schemaField = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the decoded payload, which DownloadArquivoCTe gunzips to get the XML text.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute(DataType:="base64Binary")> _
    Public Property Value() As Byte()
        Get
            Return Me.valueField
        End Get
        Set(ByVal value() As Byte)
            Me.valueField = value
        End Set
    End Property
End Class
End Namespace
