' Maps the DSA public key parameters to and from XML through XmlSerializer. Each parameter is held
' as a byte array that travels as base64 text in the xmldsig namespace.
Imports System.Xml.Serialization

' The DSAKeyValue type of the XML signature schema (xmldsig), one of the choices of KeyValueType, as
' the schema generator writes it beside RSAKeyValueType.

Namespace Global.Talledex.UAU.Fiscal

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Class DSAKeyValueType

        ''' <summary>
        ''' Order values 0 to 6 fix the element sequence P, Q, G, Y, J, Seed, PgenCounter. A
        ''' property left Nothing is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=0)>  _
        Public Property P As Byte()

        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=1)>  _
        Public Property Q As Byte()

        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=2)>  _
        Public Property G As Byte()

        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=3)>  _
        Public Property Y As Byte()

        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=4)>  _
        Public Property J As Byte()

        ''' <summary>
        ''' Once Order is set on one member, XmlSerializer requires it on every member, so any new
        ''' property here needs its own Order value too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=5)>  _
        Public Property Seed As Byte()

        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Order:=6)>  _
        Public Property PgenCounter As Byte()
    End Class

End Namespace
