' Classes that XmlSerializer maps to and from elements of the ABRASF namespace, one public
' property per element or attribute. The Order values fix the sequence in which child elements are
' written and expected. A property left as Nothing is not written, and an element absent from the
' input leaves its property as Nothing. tcCompNfse nests tcNfse, tcCancelamentoNfse and
' tcSubstituicaoNfse, so a reply reads as one object graph.
Imports System.Xml.Serialization

' Complex types of the ABRASF NFS-e schema (nfse.xsd) that the other classes of this folder hold, as
' the schema generator writes them: CPF/CNPJ, the substitution data, a return message and the
' composite NFS-e of the query replies.

Namespace Global.Talledex.UAU.Fiscal

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Public Class tcCpfCnpj

        ''' <summary>
        ''' XmlSerializer requires that, once one element of a type has an Order, every element of
        ''' that type has one, so Cpf and Cnpj are both numbered.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Cpf As String

        ''' <summary>
        ''' Setting only one of Cpf or Cnpj writes a single child element, since the Nothing one is
        ''' omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Cnpj As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Public Class tcInfSubstituicaoNfse

        ''' <summary>
        ''' The nonNegativeInteger value is held as a String, so its text passes through as it
        ''' stands.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=0)>  _
        Public Property NfseSubstituidora As String

        ''' <summary>
        ''' Written as an attribute of the element, not as a child element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Public Class tcMensagemRetorno

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Codigo As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Mensagem As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Correcao As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
    Public Class tcCompNfse

        ''' <summary>
        ''' A reply with only Nfse leaves NfseCancelamento and NfseSubstituicao as Nothing, so
        ''' callers check them before use.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Nfse As tcNfse

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property NfseCancelamento As tcCancelamentoNfse

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property NfseSubstituicao As tcSubstituicaoNfse
    End Class

End Namespace
