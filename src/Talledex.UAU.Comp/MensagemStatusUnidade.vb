' Turns a GerVenda.EnumMensagemStatusUnidade member into the text that records which screen or
' process changed a unit's status, and exposes it to COM. RetornaMotivo looks up by reflection the
' private constant named exactly like the enum member, so a new member needs a constant of the
' same name here, and renaming either one breaks the lookup.
Imports System.Runtime.InteropServices
<ComVisible(True)>
Public Class MensagemStatusUnidade

    Private Const AssistenteVendaDetalhado As String = "Assistente de venda detalhado"
    Private Const AssistenteVendaRapida As String = "Assistente de venda rápida"
    Private Const AssistenteVenda As String = "Assistente de venda"
    Private Const ReservaVenda As String = "Reserva de venda"
    Private Const PropostaVenda As String = "Proposta de venda"
    Private Const ImportacaoVenda As String = "Importação de venda"
    Private Const IntegracaoCobrancaTerceirizada As String = "Integração cobrança terceirizada"
    Private Const ContasaReceber As String = "Contas a receber"
    Private Const ProUAU As String = "ProUAU"
    Private Const ResumoDeVenda As String = "Resumo de vendas"
    Private Const ManutencaoCusta As String = "Lançamento de Custas / Acerto"
    Private Const RecebimentoAutomaticoParcela As String = "Recebimento automático de parcelas"
    Private Const RecebimentoParcela As String = "Recebimento de parcelas"

    'Esse tratamento foi necessário implementar pois o assistente de manutenção de venda estava provocando mudanças no zoom
    'por causa do cancelamento provocava uma troca no status da unidade, provocando a mudança de zoom
    Private Const AssistenteDeRecebimento As String = "Assistente de recebimento"
    Private Const ManutencaoDeVenda As String = "Assistente de manutenção de venda"

    Private Const ReceitaVariavel As String = "Receitas variáveis"
    Private Const ControleDeposito As String = "Controle de depósito"
    Private Const ResumoDeVendasIndiceDesejado As String = "Resumo de vendas - Pelo índice desejado"
    Private Const RecebimentoAssociativo As String = "Recebimento de financiamento associativo"

    Private Const DistratoDeVenda As String = "Distrato de venda"
    Private Const AssistenteConfirmacaoProposta As String = "Assistente de confirmação de proposta"
    Private Const ManutencaoProposta As String = "Manutenção de proposta"

    ''' <summary>
    ''' A constant is tied to its enum member by name alone, not by position, so the order of these
    ''' declarations does not matter.
    ''' </summary>
    Private Const ReconhecimentoJurosObra As String = "Venda gerada a partir de juros de obra"

    ''' <summary>
    ''' Método que retorna a constante da tabela referente ao enumerador
    ''' </summary>
    ''' <param name="Coluna"></param>
    ''' <returns></returns>
    Public Shared Function RetornaMotivo(ByVal Coluna As GerVenda.EnumMensagemStatusUnidade) As String

        ' Negative members stand for no reason and return an empty string without any lookup.
        If CInt(Coluna) < 0 Then
            Return String.Empty
        End If

        ' These flags match names case-sensitively; a member with no constant of that name makes
        ' GetField return Nothing, and GetValue then fails.
        Return CType(GetType(MensagemStatusUnidade).GetField(Coluna.ToString(), Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.FlattenHierarchy).GetValue(Nothing), String)

    End Function

End Class
