' Types of the person import schema (ImportaDados.xsd) that the generated classes of
' ImportaDados.xsd.designer.vb refer to, as xsd.exe writes them, with the members the code uses.
Namespace ImportaDados

    ''' <summary> Documento da pessoa: CPF ou CNPJ, conforme ItemElementName. </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class tcCpfCnpj

        <System.Xml.Serialization.XmlElementAttribute("Cnpj", GetType(String), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.Xml.Serialization.XmlElementAttribute("Cpf", GetType(String), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
        Public Property Item() As String

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemElementName() As ItemChoiceType
    End Class

    ''' <summary> Dados de venda da pessoa: como recebe os boletos. </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class tcPessoaVenda

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property RecebeBoletoCorreio() As Byte

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property RecebeBoletoEmail() As Byte
    End Class

    ''' <summary> Raiz do arquivo de importação: as pessoas a importar. </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PessoaXSD

        <System.Xml.Serialization.XmlElementAttribute("Pessoa", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property Pessoa() As List(Of tcPessoa) = New List(Of tcPessoa)()
    End Class

End Namespace
