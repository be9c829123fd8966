' Plain data classes describe a person record and its child collections for JSON exchange through
' Newtonsoft.Json. They hold no logic. A Pessoa holds lists of documents, addresses, bank, phone
' and type-specific entries, and Json.NET reads or writes every one of them by property name.
Imports Newtonsoft.Json

Namespace UAUApi.Models.Pessoa
Public Class PessoasDocumento
    ''' <summary>
    ''' tipoDocumento is a non-nullable Byte, so a document read without it holds 0 rather than
    ''' Nothing.
    ''' </summary>
    Public Property tipoDocumento As Byte
    Public Property numeroRegistroDocumento As String
    Public Property orgaoEmissor As String
    Public Property codigoNacao As String
    Public Property ufDocumento As String
    Public Property dataEmissaoDocumento As Date?
    Public Property dataValidade As Date?
    Public Property categoria As String
    Public Property zonaEleitoral As String

    Public Property secaoEleitoral As String
    Public Property entidadeDeClasse As Short?
    Public Property sequencialConselho As String
    ''' <summary>
    ''' Unlike the other dates here, dataAlteracao is non-nullable, so when it is absent from input
    ''' it keeps Date's default value.
    ''' </summary>
    Public Property dataAlteracao As Date
    Public Property usuarioAlteracao As String
End Class
Public Class pessoaEndereco
    Public Property tipoEndereco As Byte

    Public Property endereco As String

    Public Property bairro As String

    Public Property cidade As String

    Public Property uf As String

    Public Property cep As String

    Public Property numeroEndereco As String

    Public Property complementoEndereco As String

    Public Property referencia As String

    ''' <summary>
    ''' The nullable Byte and Integer fields stay Nothing when missing, so callers can tell a value
    ''' that was not sent from a zero.
    ''' </summary>
    Public Property imovelProprio As Byte?

    Public Property numeroCidade As Integer?

    Public Property numeroBairro As Integer?

    Public Property numeroLogradouro As Integer?

    Public Property codigoEmpresa As Integer?

    Public Property nomeEmpresa As String

    Public Property tipoEnderecoEmpresa As Byte?

End Class
Public Class Pessoa
    ''' <summary>
    ''' The empty constructor initializes nothing, so each list property below is Nothing until
    ''' assigned and must be checked before use.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Property codigoPessoa As Integer
    Public Property nomePessoa As String
    Public Property tipo As Byte?
    Public Property cpfCnpj As String
    Public Property dataDeCadastro As Date?
    Public Property dataDeNascimento As Date?
    Public Property pessoaInterna As Byte?
    Public Property usuarioCadastro As String
    Public Property usuarioAlteracao As String
    Public Property status As Byte?
    Public Property tratamentoPessoa As String
    ''' <summary>
    ''' JsonIgnore leaves this property out of Json.NET output and input alike, so only code can set
    ''' it.
    ''' </summary>
    <JsonIgnoreAttribute>
    Public Property siglaDaObra As String
    Public Property email As String
    Public Property enderecoURL As String
    Public Property matricula As String
    ''' <summary>
    ''' pessoaAtiva is a non-nullable Byte and reads as 0 when absent, while the nullable status
    ''' stays Nothing.
    ''' </summary>
    Public Property pessoaAtiva As Byte
    Public Property dataDeAlteracao As Date?
    Public Property nomeFantasia As String
    Public Property anexos As Byte?
    Public Property inscricaoMunicipal As String
    Public Property inscricaoEstadual As String
    <JsonIgnoreAttribute>
    Public Property siglaEmpresa As Short?
    Public Property loguinUauWeb As String
    Public Property senhaUauWeb As String
    Public Property codigoAtividade As String
    Public Property dataCadastroPortal As Date?
    ''' <summary>
    ''' These Booleans default to False when input omits them.
    ''' </summary>
    Public Property cadastradoPrefeituraGoiania As Boolean
    Public Property habilitadoRiscoSacado As Boolean
    Public Property cei As String
    Public Property dadosBancarios As List(Of PessoaBanco)
    Public Property enderecos As List(Of pessoaEndereco)
    Public Property dadosPessoaFisica As List(Of PessoaFisica)
    Public Property dadosPessoaJuridica As List(Of PessoaJuridica)
    Public Property documentos As List(Of PessoasDocumento)
    Public Property telefones As List(Of PessoaTelefone)
End Class
End Namespace
