/*
 * Data-transfer classes for registering a boleto online with Itaú, shaped to be serialized to and
 * from JSON with Newtonsoft.Json, so property names are kept exactly as the JSON field names.
 * BoletoItau is the root request and holds nested objects and lists of the other classes here.
 * Many members have a paired bool "XSpecified" property marked JsonIgnore: it is never written
 * itself, but Newtonsoft's default contract resolver uses a bool member with that name to decide
 * whether X is written. Because those flags start false, callers must set each one to true for its
 * value to be sent.
 */
using System.Collections.Generic;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau
{
    /// <summary>
    /// Nested objects and lists are created in their initializers, so callers can fill sub-fields
    /// without null checks. Setting the value alone is not enough for flagged members: the matching
    /// Specified flag must also be true or the value is left out of the JSON.
    /// </summary>
    public class BoletoItau
    {
        #region Atributos

        /// <summary>
        /// The int fields here have no Specified flag, so they are always serialized, and an unset
        /// one goes out as 0.
        /// </summary>
        public int tipo_ambiente { get; set; }
        public int tipo_registro { get; set; }
        public int tipo_cobranca { get; set; }
        public string tipo_produto { get; set; }
        public string subproduto { get; set; }
        /// <summary>
        /// Defaults to an empty instance; it is only written when beneficiarioSpecified is true.
        /// </summary>
        public virtual Beneficiario beneficiario { get; set; } = new Beneficiario();
        [Newtonsoft.Json.JsonIgnore]
        public bool beneficiarioSpecified { get; set; }
        public virtual Debito debito { get; set; } = new Debito();
        [Newtonsoft.Json.JsonIgnore]
        public bool debitoSpecified { get; set; }
        public string identificador_titulo_empresa { get; set; }
        public string uso_banco { get; set; }
        public string titulo_aceite { get; set; }
        public virtual Pagador pagador { get; set; } = new Pagador();
        [Newtonsoft.Json.JsonIgnore]
        public bool pagadorSpecified { get; set; }
        /// <summary>
        /// Unlike its neighbours this property is not virtual, though it follows the same Specified
        /// pattern.
        /// </summary>
        public Sacador_Avalista sacador_avalista { get; set; } = new Sacador_Avalista();
        [Newtonsoft.Json.JsonIgnore]
        public bool sacador_avalistaSpecified { get; set; }
        public string tipo_carteira_titulo { get; set; }
        public virtual Moeda moeda { get; set; } = new Moeda();
        [Newtonsoft.Json.JsonIgnore]
        public bool moedaSpecified { get; set; }
        public string nosso_numero { get; set; }
        public string digito_verificador_nosso_numero { get; set; }
        public string codigo_barras { get; set; }
        public string data_vencimento { get; set; }
        /// <summary>
        /// Money amounts and dates are carried as strings, so the caller must format them as the
        /// receiving API expects; this class does no conversion or validation.
        /// </summary>
        public string valor_cobrado { get; set; }
        public string seu_numero { get; set; }
        public string especie { get; set; }
        public string data_emissao { get; set; }
        public string data_limite_pagamento { get; set; }
        public int tipo_pagamento { get; set; }
        public string indicador_pagamento_parcial { get; set; }
        public string quantidade_pagamento_parcial { get; set; }
        /// <summary>
        /// Being an int, 0 would otherwise always be sent; the flag lets the caller omit the field
        /// altogether.
        /// </summary>
        public int quantidade_parcelas { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool quantidade_parcelasSpecified { get; set; }
        /// <summary>
        /// Three numbered instruction slots follow, each with an instruction code, a day count and
        /// a date, and each field is gated by its own flag. Setting instrucao_cobranca_2Specified,
        /// for example, does not cause quantidade_dias_2 or data_instrucao_2 to be sent.
        /// </summary>
        public string instrucao_cobranca_1 { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool instrucao_cobranca_1Specified { get; set; }
        public string quantidade_dias_1 { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool quantidade_dias_1Specified { get; set; }
        public string data_instrucao_1 { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool data_instrucao_1Specified { get; set; }
        public string instrucao_cobranca_2 { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool instrucao_cobranca_2Specified { get; set; }
        public string quantidade_dias_2 { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool quantidade_dias_2Specified { get; set; }
        public string data_instrucao_2 { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool data_instrucao_2Specified { get; set; }
        public string instrucao_cobranca_3 { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool instrucao_cobranca_3Specified { get; set; }
        public string quantidade_dias_3 { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool quantidade_dias_3Specified { get; set; }
        public string data_instrucao_3 { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool data_instrucao_3Specified { get; set; }
        public string valor_abatimento { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool valor_abatimentoSpecified { get; set; }
        public virtual Juros juros { get; set; } = new Juros();
        [Newtonsoft.Json.JsonIgnore]
        public bool jurosSpecified { get; set; }
        public virtual Multa multa { get; set; } = new Multa();
        [Newtonsoft.Json.JsonIgnore]
        public bool multaSpecified { get; set; }
        /// <summary>
        /// Starts as an empty list, and is only serialized when grupo_descontoSpecified is true,
        /// even if items were added.
        /// </summary>
        public virtual List<Grupo_Desconto> grupo_desconto { get; set; } = new List<Grupo_Desconto>();
        [Newtonsoft.Json.JsonIgnore]
        public bool grupo_descontoSpecified { get; set; }
        public virtual Recebimento_Divergente recebimento_divergente { get; set; } = new Recebimento_Divergente();
        [Newtonsoft.Json.JsonIgnore]
        public bool recebimento_divergenteSpecified { get; set; }
        public virtual List<Grupo_Rateio> grupo_rateio { get; set; } = new List<Grupo_Rateio>();
        [Newtonsoft.Json.JsonIgnore]
        public bool grupo_rateioSpecified { get; set; }

        #endregion
    }

    /// <summary>
    /// Debit account details, written under "debito" only when BoletoItau.debitoSpecified is true.
    /// </summary>
    public class Debito
    {
        public string agencia_debito { get; set; }
        public string conta_debito { get; set; }
        public string digito_verificador_conta_debito { get; set; }
    }

    /// <summary>
    /// One discount entry in BoletoItau.grupo_desconto. tipo_desconto has no flag and is always
    /// written, while the date, amount and percentage are each gated separately, so a caller can
    /// send either an amount or a percentage.
    /// </summary>
    public class Grupo_Desconto
    {
        public string data_desconto { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool data_descontoSpecified { get; set; }
        public string tipo_desconto { get; set; }
        public string valor_desconto { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool valor_descontoSpecified { get; set; }
        public string percentual_desconto { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool percentual_descontoSpecified { get; set; }
    }
    
    /// <summary>
    /// Holds one payer e-mail address; no member of BoletoItau here refers to this type.
    /// </summary>
    public class Grupo_Email_Pagador
    {
        public string email_pagador { get; set; }
    }

    /// <summary>
    /// One split-payment entry in BoletoItau.grupo_rateio, with no Specified flags, so all five
    /// fields are written for each item.
    /// </summary>
    public class Grupo_Rateio
    {
        public string agencia_grupo_rateio { get; set; }
        public string conta_grupo_rateio { get; set; }
        public string digito_verificador_conta_grupo_rateio { get; set; }
        public string tipo_rateio { get; set; }
        public string valor_percentual_rateio { get; set; }
    }

    /// <summary>
    /// Interest settings. tipo_juros is an int without a flag and is always written, so 0 is sent
    /// when it is left unset.
    /// </summary>
    public class Juros
    {
        public string data_juros { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool data_jurosSpecified { get; set; }
        /// <summary>
        /// Date, amount and percentage below are each gated by their own flag, in the same way as
        /// Multa.
        /// </summary>
        public int tipo_juros { get; set; }
        public string valor_juros { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool valor_jurosSpecified { get; set; }
        public string percentual_juros { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool percentual_jurosSpecified { get; set; }
    }

    /// <summary>
    /// Currency details; both fields are written whenever BoletoItau.moedaSpecified is true.
    /// </summary>
    public class Moeda
    {
        public string codigo_moeda_cnab { get; set; }
        public string quantidade_moeda { get; set; }
    }

    /// <summary>
    /// Late-payment fine settings, mirroring Juros: tipo_multa is always written, while the date,
    /// amount and percentage are optional through their flags.
    /// </summary>
    public class Multa
    {
        public string data_multa { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool data_multaSpecified { get; set; }
        public int tipo_multa { get; set; }
        public string valor_multa { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool valor_multaSpecified { get; set; }
        public string percentual_multa { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool percentual_multaSpecified { get; set; }
    }

    /// <summary>
    /// Rules for accepting payments that differ from the charged amount.
    /// tipo_autorizacao_recebimento is always written, while the type and each minimum or maximum,
    /// as an amount or a percentage, are gated individually.
    /// </summary>
    public class Recebimento_Divergente
    {
        public string tipo_autorizacao_recebimento { get; set; }
        public string tipo_valor_percentual_recebimento { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool tipo_valor_percentual_recebimentoSpecified { get; set; }
        public string valor_minimo_recebimento { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool valor_minimo_recebimentoSpecified { get; set; }
        public string percentual_minimo_recebimento { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool percentual_minimo_recebimentoSpecified { get; set; }
        public string valor_maximo_recebimento { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool valor_maximo_recebimentoSpecified { get; set; }
        public string percentual_maximo_recebimento { get; set; }
        [Newtonsoft.Json.JsonIgnore]
        public bool percentual_maximo_recebimentoSpecified { get; set; }
    }

    /// <summary>
    /// Shape of an OAuth-style token response, meant for deserialization, with the field names
    /// matching the JSON keys.
    /// </summary>
    public class RetornoAutenticacao
    {
        public string access_token { get; set; }
        /// <summary>
        /// An integer lifetime for the token; computing when it expires is left to the code that
        /// holds it.
        /// </summary>
        public int expires_in { get; set; }
        public string token_type { get; set; }
    }
}
