' Turns numeric XTROnline return codes into Portuguese user-facing messages through one shared
' lookup. Known codes get fixed text that ignores the webservice's own message. Any other code
' falls back to a generic text that carries the code and, when it is present, the original
' message.
Namespace NFSe.Modelos.XTROnline.Models
''' <summary>
''' Mapeamento de códigos de retorno do webservice XTROnline para mensagens amigáveis.
''' </summary>
Public Class XTROnlineMensagensErro

    ''' <summary>
    ''' Codes 0 and 10 produce success texts, so the result is not always an error; the code itself,
    ''' not this text, tells success from failure. Code 3 has no entry and falls through to the
    ''' default branch.
    ''' </summary>
    Public Shared Function ObterMensagemErro(codigo As Integer, mensagemOriginal As String) As String
        Select Case codigo
            Case 0
                Return "Dados salvos com sucesso."
            Case 1
                Return "Erro de autenticação: O token informado não corresponde ao userid. Verifique se o ID e o token estão corretos."
            Case 2
                Return "Método inválido: Verifique os parâmetros da requisição."
            Case 4
                Return "RPS não encontrado na base de dados."
            Case 5
                Return "Período (ano/mês) fechado: Não é permitido alterar dados neste período."
            Case 6
                Return "RPS inválido/duplicado: O número do RPS informado já existe na base de dados. Utilize um número de RPS sequencial novo."
            Case 7
                Return "Código ISSQN inválido: O código do serviço informado não existe na tabela ou não está habilitado para o prestador. Verifique no cadastro da empresa quais serviços ela pode prestar."
            Case 8
                Return "CPF/CNPJ do tomador inválido: O documento informado possui formato incorreto (dígitos verificadores inválidos). Corrija o documento do cliente."
            Case 9
                Return "Dados inconsistentes: Há erros nos cálculos ou campos obrigatórios não preenchidos. Revise os valores e o preenchimento dos campos obrigatórios."
            Case 10
                Return "NFSe cancelada com sucesso."
            Case 11
                Return "A NFSe informada já se encontra cancelada."
            Case 12
                Return "Não foi possível cancelar a NFSe: A nota já teve guia de imposto gerada/paga ou passou do prazo permitido para cancelamento."
            Case 13
                Return "Nota não encontrada: O número da nota informado para cancelamento/consulta não existe na base de dados."
            Case 14
                Return "RPS não encontrado: O número do RPS informado para consulta não existe na base de dados."
            Case 91
                Return "Erro de autenticação: O campo userid está vazio."
            Case 92
                Return "Erro de autenticação: O campo token está vazio."
            ' Example: codigo 3 with mensagemOriginal "x" gives "Retorno não mapeado (código 3):
            ' x", while Nothing, an empty string or whitespace gives "Retorno não mapeado (código
            ' 3)". The -1 that XTROnlineResponse reports for a missing or unparsable status also
            ' lands here.
            Case Else
                If Not String.IsNullOrWhiteSpace(mensagemOriginal) Then
                    Return $"Retorno não mapeado (código {codigo}): {mensagemOriginal}"
                End If
                Return $"Retorno não mapeado (código {codigo})"
        End Select
    End Function

End Class
End Namespace
