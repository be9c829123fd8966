/*
 * Defines a closed set of charge states as static instances, each pairing a numeric code and
 * description held by BaseStatus with a Status string. Codes run from 1 to 34 without gaps, and
 * every description is distinct, so lookup by code or by exact description finds at most one
 * entry. Several codes share one Status value, so Status alone cannot tell which event removed or
 * received a charge. Both lookups scan ListaStatus, so an instance only becomes findable once it
 * is listed there.
 */
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Cobranca.Services.Modelos.StatusCode;

namespace Talledex.UAU.Cobranca.Services.Modelos.StatusBacen;

public class EnBacen : BaseStatus
{
    /// <summary>
    /// Only four Status values occur: "ATIVA" for code 1, "CONCLUIDA" for codes 2, 21, 22 and 23,
    /// "REMOVIDA_PELO_PSP" for code 24, and "REMOVIDA_PELO_USUARIO_RECEBEDOR" for every other code.
    /// </summary>
    public string Status { get; set; }    
    
    /// <summary>
    /// Codigo and Descricao are stored by BaseStatus; only the Status string is kept here.
    /// </summary>
    public EnBacen(int codigo, string descricao, string status) : base(codigo, descricao)
    {
        Status = status;
    }

    /// <summary>
    /// Compares with string equality, which is exact and case sensitive: "Cobrança Ativa" returns
    /// Ativa, while "cobrança ativa" or a name without the accent returns null.
    /// </summary>
    public static EnBacen BuscarPorDescricao(string descricao)
    {
        return ListaStatus.Where(d => d.Descricao == descricao).FirstOrDefault();
    }

    /// <summary>
    /// Returns null when nothing matches; for example 22 returns RecebidaWebhook with Status
    /// "CONCLUIDA", while 0 or 35 returns null, so callers must check the result before reading
    /// Status.
    /// </summary>
    public static EnBacen BuscarPorCodigo(int codigo)
    {
        return ListaStatus.Where(d => d.Codigo == codigo).FirstOrDefault();
    }

    /// <summary>
    /// Code 1 is the only entry whose Status is "ATIVA".
    /// </summary>
    public static EnBacen Ativa = new EnBacen(1, "Cobrança Ativa", "ATIVA");
    public static EnBacen Recebida = new EnBacen(2, "Cobrança Recebida", "CONCLUIDA");
    public static EnBacen RemovidaRecebimentoEletronico = new EnBacen(3, "Cobrança Removida - Recebimento Eletrônico", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaAssistenteRecebimento = new EnBacen(4, "Cobrança Removida - Assistente de recebimento", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaManutencaoVenda = new EnBacen(5, "Cobrança Removida - Manutenção de venda", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaPixExcluidoGestaoPix = new EnBacen(6, "Cobrança Removida - Pix Excluído na Gestão Pix", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaVendaExcluida = new EnBacen(7, "Cobrança Removida - Venda excluída", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaRecebimentoParcelas = new EnBacen(8, "Cobrança Removida - Recebimento de parcelas", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaLancamentoCustas = new EnBacen(9, "Cobrança Removida - Lançamento de custas", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaDescontoImposto = new EnBacen(10, "Cobrança Removida - Desconto de imposto", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaAcertoFinal = new EnBacen(11, "Cobrança Removida - Acerto final", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaPixExpirado = new EnBacen(12, "Cobrança Removida - Pix Expirado", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaExcluidoPelaAlteracaoVencimento = new EnBacen(13, "Cobrança Removida - Excluído pela alteração de vencimento", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaExcluidoConfirmacaoCancelamento = new EnBacen(14, "Cobrança Removida - Excluído pela confirmação de cancelamento", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaExcluidoLancamentoDescontoCondicional = new EnBacen(15, "Cobrança Removida - Excluído pelo lançamento de desconto condicional", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaCessaoDireito = new EnBacen(16, "Cobrança Removida - Cessão de direito", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaParcelaExcluidaContasReceber = new EnBacen(17, "Cobrança Removida - Parcela excluída em Contas a receber", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaCorrecaoVendasQuitadas = new EnBacen(18, "Cobrança Removida - Correção de vendas quitadas", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaAntecipacaoRecebiveis = new EnBacen(19, "Cobrança Removida - Antecipação de recebíveis", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaExclusaoCustas = new EnBacen(20, "Cobrança Removida - Exclusão de custas", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RecebidaGestaoPix = new EnBacen(21, "Cobrança Recebida - Gestão Pix", "CONCLUIDA");
    public static EnBacen RecebidaWebhook = new EnBacen(22, "Cobrança Recebida - Webhook", "CONCLUIDA");
    public static EnBacen RecebidaProUAU = new EnBacen(23, "Cobrança Recebida - ProUAU", "CONCLUIDA");
    /// <summary>
    /// Code 24 is the only entry whose Status is "REMOVIDA_PELO_PSP"; every other removal uses
    /// "REMOVIDA_PELO_USUARIO_RECEBEDOR".
    /// </summary>
    public static EnBacen RemovidaPSP = new EnBacen(24, "Cobrança Removida - PSP", "REMOVIDA_PELO_PSP");
    public static EnBacen RemovidaFinanciamentoAssociativo = new EnBacen(25, "Cobrança Removida - Financiamento associativo", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaFinanciamentoAssociativoAutomatico = new EnBacen(26, "Cobrança Removida - Financiamento associativo automático", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaCobrancaTerceirizada = new EnBacen(27, "Cobrança Removida - Cobrança terceirizada", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    /// <summary>
    /// Its description is "Cobrança Removida - ProUAU", which differs from code 23 "Cobrança
    /// Recebida - ProUAU" only in the verb, so description lookups must use the full text.
    /// </summary>
    public static EnBacen RemovidaProUA = new EnBacen(28, "Cobrança Removida - ProUAU", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaRecebimento = new EnBacen(29, "Cobrança Removida - Recebimento", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaRecebimentoAutomatico = new EnBacen(30, "Cobrança Removida - Recebimento automático", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaWebService = new EnBacen(31, "Cobrança Removida - WebService", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaPropostaExcluida = new EnBacen(32, "Cobrança Removida - Proposta excluída", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaPropostaExpirada = new EnBacen(33, "Cobrança Removida - Proposta expirada", "REMOVIDA_PELO_USUARIO_RECEBEDOR");
    public static EnBacen RemovidaPropostaAlterada = new EnBacen(34, "Cobrança Removida - Proposta alterada", "REMOVIDA_PELO_USUARIO_RECEBEDOR");

    /// <summary>
    /// Builds a new list of all 34 instances on each access, so each lookup allocates and scans it.
    /// Because the static fields are initialized before any access, the list never holds nulls. A
    /// new state must be added both as a field and here, or neither lookup will find it.
    /// </summary>
    public static List<EnBacen> ListaStatus => new()
    {
        Ativa,
        Recebida,
        RemovidaRecebimentoEletronico,
        RemovidaAssistenteRecebimento,
        RemovidaManutencaoVenda,
        RemovidaPixExcluidoGestaoPix,
        RemovidaVendaExcluida,
        RemovidaRecebimentoParcelas,
        RemovidaLancamentoCustas,
        RemovidaDescontoImposto,
        RemovidaAcertoFinal,
        RemovidaPixExpirado,
        RemovidaExcluidoPelaAlteracaoVencimento,
        RemovidaExcluidoConfirmacaoCancelamento,
        RemovidaExcluidoLancamentoDescontoCondicional,
        RemovidaCessaoDireito,
        RemovidaParcelaExcluidaContasReceber,
        RemovidaCorrecaoVendasQuitadas,
        RemovidaAntecipacaoRecebiveis,
        RemovidaExclusaoCustas,
        RecebidaGestaoPix,
        RecebidaWebhook,
        RecebidaProUAU,
        RemovidaPSP,
        RemovidaFinanciamentoAssociativo,
        RemovidaFinanciamentoAssociativoAutomatico,
        RemovidaCobrancaTerceirizada,
        RemovidaProUA,
        RemovidaRecebimento,
        RemovidaRecebimentoAutomatico,
        RemovidaWebService,
        RemovidaPropostaExcluida,
        RemovidaPropostaExpirada,
        RemovidaPropostaAlterada
    };
}
