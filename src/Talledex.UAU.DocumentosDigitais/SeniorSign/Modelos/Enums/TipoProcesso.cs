using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    /// <summary>
    /// Enumeração feita que representa o Processo Integrado ao Senior Sign.
    /// 1 = Integração Processos Gerais
    /// 2 = Integração Processos de Venda
    /// 3 = Integração Processos de Cessão de Direito
    /// 4 = Integração Processos de Distrato
    /// 5 = Integração Processos de Renegociação
    /// 6 = Integração Processos Pessoas/Fornecedores
    /// 7 = Integração Processos de Pagamento
    /// 
    /// </summary>
    public enum TipoProcesso
    {
        /// <summary>
        /// Enumeração do processo Geral (Todo processo será automaticamente integrado)
        /// </summary>
        [EnumValue("GERAL", "Geral (Obrigatório)")]
        GERAL = 1,
        /// <summary>
        /// Enumeração do processo de Venda (Não ReImpresso)
        /// </summary>
        [EnumValue("VENDA", "Venda")]
        VENDA = 2,
        /// <summary>
        /// Enumeração do processo de CessaoDireito (Hist/Cessão)
        /// </summary>
        [EnumValue("CESSAODIREITO", "Cessão de Direito")]
        CESSAODIREITO = 3,
        /// <summary>
        /// Enumeração do processo de Distrato (VendaDistrato)
        /// </summary>
        [EnumValue("DISTRATO", "Distrato")]
        DISTRATO = 4,
        /// <summary>
        /// Enumeração do processo de Renegociação (Hist/Renegociação)
        /// </summary>
        [EnumValue("RENEGOCIACAO", "Renegociação")]
        RENEGOCIACAO = 5,

        /// <summary>
        /// Enumeração do processo de Pessoas e Fornecedores
        /// </summary>
        [EnumValue("PESSOASFORNECEDORES", "Pessoas/Fornecedores")]
        PESSOASFORNECEDORES = 6,

        /// <summary>
        /// Enumeração do processo de Processo de pagamento
        /// </summary>
        [EnumValue("PROCESSOPAGAMENTO", "Processo de pagamento")]
        PROCESSOPAGAMENTO = 7
    }
}
