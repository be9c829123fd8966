' XmlSerializer mapping for one MensBoleto record, with Empresa, Banco and the message fields as
' unqualified elements. Only ComPersonalizacao uses a Nullable backing field, so it alone must be
' assigned before the object is read or serialized.
Imports System.Xml
Imports System.Xml.Serialization


Namespace ClassesXML.ReimpressaoBoletoOffline

    Public Class MensBoletoXML

        ''' <summary>
        ''' ComPersonalizacao stays Nothing until set, and the getter's .Value throws
        ''' InvalidOperationException in that state.
        ''' </summary>
        Private _ComPersonalizacao As Byte?

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Empresa As Int16

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Banco As Int16

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Mensagem As String

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property ComPersonalizacao As Byte
            Get
                Return _ComPersonalizacao.Value
            End Get
            Set(value As Byte)
                _ComPersonalizacao = value
            End Set
        End Property

        ''' <summary>
        ''' Byte properties map to xs:unsignedByte, which limits NumeroMensagem, Padrao and Tipo to
        ''' 0 through 255.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property NumeroMensagem As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Padrao As Byte

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property Tipo As Byte

    End Class
End Namespace
