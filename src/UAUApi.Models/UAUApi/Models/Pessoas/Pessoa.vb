' Defines the Pessoas record, whose Required attributes are checked by DataAnnotations validation,
' plus request and response shapes for paged searches and bank lookups. Required on a non-nullable
' Integer, Byte or Boolean such as cod_pes, atinat_pes or cadastradoprefeituragyn_pes can never
' fail, because those default to 0 or False. Only the String and Nullable properties can actually
' be reported missing, and by default an empty string fails Required just like Nothing.
Imports System.ComponentModel.DataAnnotations


Namespace UAUApi.Models.Pessoas

    Public Class Pessoas
        <Required()>
        Public Property cod_pes As Integer
        <Required()>
        Public Property nome_pes As String
        ''' <summary>
        ''' Declared Nullable so that an unset value stays Nothing and Required rejects it, rather
        ''' than silently becoming 0.
        ''' </summary>
        <Required()>
        Public Property tipo_pes As Nullable(Of Byte)
        Public Property cpf_pes As String
        Public Property dtcad_pes As Nullable(Of DateTime)
        Public Property dtnasc_pes As Nullable(Of DateTime)
        Public Property intext_pes As Nullable(Of Byte)
        <Required()>
        Public Property usrcad_pes As String
        Public Property usralt_pes As String
        <Required()>
        Public Property status_pes As Nullable(Of Byte)
        Public Property tratamento_pes As String
        Public Property siglaobr_pes As String
        Public Property email_pes As String
        Public Property endwww_pes As String
        Public Property matricula_pes As String
        <Required>
        Public Property atinat_pes As Byte
        Public Property dataalt_pes As Nullable(Of DateTime)
        Public Property nomefant_pes As String
        Public Property anexos_pes As Nullable(Of Byte)
        Public Property inscrmunic_pes As String
        Public Property inscrest_pes As String
        Public Property siglaemp_pes As Nullable(Of Short)
        Public Property login_pes As String
        Public Property senha_pes As String
        Public Property cnae_pes As String
        Public Property datacadportal_pes As Nullable(Of Date)
        <Required>
        Public Property cadastradoprefeituragyn_pes As Boolean
        <Required>
        Public Property habilitadoriscosacado_pes As Boolean
        Public Property cei_pes As String
    End Class

    Public Class ConsultarPessoasFuncionariosAtivosRequest
        ''' <summary>
        ''' Both default to 0 when not set, and this class enforces no range, minimum page size or
        ''' starting page index.
        ''' </summary>
        Public Property Page As Integer
        Public Property PageSize As Integer
        Public Property SearchText As String
    End Class

    Public Class ConsultarBancoPessoaRequest
        ''' <summary>
        ''' Carried as a String, while cod_pes is an Integer, so callers must convert it, and no
        ''' numeric format is enforced here.
        ''' </summary>
        Public Property codPessoa As String
    End Class


    Public Class ConsultarBancoPessoaResponse
        Public Property NumBanco As String
        Public Property NomeBanco As String
        Public Property NumAgencia As String
        Public Property NomeAgencia As String
        Public Property NumConta As String
        Public Property TipoConta As String
    End Class

End Namespace
