/*
 * Carries the body of a Trinus boleto. Every amount field is a string. The payer, per-installment
 * data, interest, fine, discounts, divergent-receipt rule and collection instructions are nested
 * types.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTODadoBoletoTrinus
    {
        string descricao_instrumento_cobranca { get; set; }

        string tipo_boleto { get; set; }

        string codigo_carteira { get; set; }

        string valor_total_titulo { get; set; }

        string codigo_especie { get; set; }

        string valor_abatimento { get; set; }

        string data_emissao { get; set; }

        IDTOPagadorTrinus pagador { get; set; }

        /// <summary>
        /// Each entry holds one installment's due date and value, and the list shape allows
        /// several.
        /// </summary>
        List<IDTODadosIndividuaisBoletoTrinus> dados_individuais_boleto { get; set; }

        IDTOJurosTrinus juros { get; set; }

        IDTOMultaTrinus multa { get; set; }

        /// <summary>
        /// desconto holds a conditional discount with its own list of IDTODescontos, while
        /// descontos holds a single IDTODescontos directly.
        /// </summary>
        IDTODescontoCondicional desconto { get; set; }

        IDTODescontos descontos { get; set; }

        IDTORecebimentoDivergenteTrinus recebimento_divergente { get; set; }

        List<IDTOInstrucaoCobrancaTrinus> instrucao_cobranca { get; set; }

        bool desconto_expresso { get; set; }

    }
}
