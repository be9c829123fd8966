' Mirrors the Pessoas record property for property under longer names, but carries no validation
' attributes, so nothing here rejects missing values. It also owns three child lists for related
' records. Non-nullable properties such as CodigoPessoa, AtivoInativo and the two Booleans default
' to 0 or False. As a result, an unset value cannot be told apart from a real zero or False.
Namespace UAUApi.Models.Pessoas
    Public Class PessoasCondicao

        Public Property CodigoPessoa As Integer
        Public Property NomePessoa As String
        Public Property TipoPessoa As Nullable(Of Byte)
        Public Property CpfPessoa As String
        Public Property DataCadastroPessoa As Nullable(Of DateTime)
        Public Property DataNascimentoPessoa As Nullable(Of DateTime)
        Public Property InternoExterno As Nullable(Of Byte)
        Public Property UsuarioCadastro As String
        Public Property UsuarioAlteracao As String
        Public Property StatusPessoa As Nullable(Of Byte)
        Public Property TratamentoPessoa As String
        Public Property SiglaObraPessoa As String
        Public Property EmailPessoa As String
        Public Property EnderecoEletronicoPessoa As String
        Public Property MatriculaPessoa As String
        Public Property AtivoInativo As Byte
        Public Property DataAlteracaoPessoa As Nullable(Of DateTime)
        Public Property NomeFantasia As String
        Public Property AnexosPessoa As Nullable(Of Byte)
        Public Property InscricaoMunicipal As String
        Public Property InscricaoEstadual As String
        Public Property SiglaEmpresaPessoa As Nullable(Of Short)
        Public Property LoginPessoa As String
        Public Property SenhaLoginPessoa As String
        Public Property CnaePessoa As String
        Public Property DataCadastroPortal As Nullable(Of Date)
        Public Property PessoaCadastradoPrefeituraGyn As Boolean
        Public Property HabilitarRiscoSacado As Boolean
        Public Property CeiPessoa As String

        ''' <summary>
        ''' The As New initializer creates each list when the object is constructed. All three lists
        ''' therefore start empty rather than Nothing, and callers can Add without a null check,
        ''' although an assignment can still replace a list with Nothing.
        ''' </summary>
        Public Property ListaDadosPessoaJuridica As New List(Of PessoaJuridicaCondicao)
        Public Property ListaDadosPessoFisica As New List(Of PessoaFisicaCondicao)
        Public Property ListaDadosPessoaEndereco As New List(Of PessoaEnderecoCondicao)

    End Class
End Namespace
