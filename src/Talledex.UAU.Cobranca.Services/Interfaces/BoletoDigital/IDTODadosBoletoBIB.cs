/*
 * Describes the flat set of boleto fields for BIB. Every field is a string except Token, so
 * amounts, dates, rates and flags are kept as text, and callers must format and parse them.
 */
namespace Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital
{
    /// <summary>
    /// DTO dos dados do boleto BIB.
    /// </summary>
    public interface IDTODadosBoletoBIB
    {
        #region Propriedade

        string numContaHeader { get; set; }

        string nossoNumero { get; set; }

        string codEspecieDoc { get; set; }

        string vlrNominal { get; set; }

        string vlrAbatimento { get; set; }

        string dataEmissao { get; set; }

        string dataVencimento { get; set; }

        string seuNumero { get; set; }

        string aceite { get; set; }

        string cnpjCPF { get; set; }

        string tipoPessoa { get; set; }

        string nome { get; set; }

        string endereco { get; set; }

        string bairro { get; set; }

        string cidade { get; set; }

        string uf { get; set; }

        string cep { get; set; }

        string email { get; set; }

        string ddd { get; set; }

        string telefone { get; set; }

        string campoLivre { get; set; }

        /// <summary>
        /// The sacador fields repeat the payer's identity and address fields but have no email, DDD
        /// or telephone.
        /// </summary>
        string tipoPessoaSacador { get; set; }

        string cnpjCPFSacador { get; set; }

        string nomeSacador { get; set; }

        string enderecoSacador { get; set; }

        string bairroSacador { get; set; }

        string cepSacador { get; set; }

        string cidadeSacador { get; set; }

        string ufSacador { get; set; }

        /// <summary>
        /// There are five fixed message slots rather than a list, so a sixth line has no field.
        /// </summary>
        string mensagem1 { get; set; }

        string mensagem2 { get; set; }

        string mensagem3 { get; set; }

        string mensagem4 { get; set; }

        string mensagem5 { get; set; }

        /// <summary>
        /// Discounts use three numbered slots of code, value, rate and date, the same shape as the
        /// fine (Multa) and interest (Mora) groups below.
        /// </summary>
        string codDesconto1 { get; set; }

        string vlrDesconto1 { get; set; }

        string txDesconto1 { get; set; }

        string dataDesconto1 { get; set; }

        string codDesconto2 { get; set; }

        string vlrDesconto2 { get; set; }

        string txDesconto2 { get; set; }

        string dataDesconto2 { get; set; }

        string codDesconto3 { get; set; }

        string vlrDesconto3 { get; set; }

        string txDesconto3 { get; set; }

        string dataDesconto3 { get; set; }

        string codMulta { get; set; }

        string dataMulta { get; set; }

        string txMulta { get; set; }

        string vlrMulta { get; set; }

        string codMora { get; set; }

        string dataMora { get; set; }

        string txMora { get; set; }

        string vlrMora { get; set; }

        /// <summary>
        /// The scheduling flag is a string, not a bool, like the other flags such as aceite.
        /// </summary>
        string possuiAgenda { get; set; }

        string tipoAgendamento { get; set; }

        string criterioDias { get; set; }

        string numDiasAgenda { get; set; }

        string Usuario { get; set; }

        /// <summary>
        /// Token is the only numeric field.
        /// </summary>
        int Token { get; set; }

        #endregion
    }
}
