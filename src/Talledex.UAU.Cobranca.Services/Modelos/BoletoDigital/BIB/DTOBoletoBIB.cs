using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BIB;
using Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BIB;

/// <summary>
/// Slip data for BIB. Every amount, rate and date is a string, so formatting falls entirely to the
/// caller. Token is the only int.
/// </summary>
public class DTOBoletoBIB : IDTODadosBoletoBIB
{
    /// <summary>
    /// Gets or sets the value of the numContaHeader property.
    /// </summary>
    public string numContaHeader { get; set; }

    /// <summary>
    /// Gets or sets the value of the nossoNumero property.
    /// </summary>
    public string nossoNumero { get; set; }

    /// <summary>
    /// Gets or sets the value of the codEspecieDoc property.
    /// </summary>
    public string codEspecieDoc { get; set; }

    /// <summary>
    /// Gets or sets the value of the vlrNominal property.
    /// </summary>
    public string vlrNominal { get; set; }

    /// <summary>
    /// Gets or sets the value of the vlrAbatimento property.
    /// </summary>
    public string vlrAbatimento { get; set; }

    /// <summary>
    /// Gets or sets the value of the dataEmissao property.
    /// </summary>
    public string dataEmissao { get; set; }

    /// <summary>
    /// Gets or sets the value of the dataVencimento property.
    /// </summary>
    public string dataVencimento { get; set; }

    /// <summary>
    /// Gets or sets the value of the seuNumero property.
    /// </summary>
    public string seuNumero { get; set; }

    /// <summary>
    /// Gets or sets the value of the aceite property.
    /// </summary>
    public string aceite { get; set; }

    /// <summary>
    /// Gets or sets the value of the cnpjCPF property.
    /// </summary>
    public string cnpjCPF { get; set; }

    /// <summary>
    /// Gets or sets the value of the tipoPessoa property.
    /// </summary>
    public string tipoPessoa { get; set; }

    /// <summary>
    /// Gets or sets the value of the nome property.
    /// </summary>
    public string nome { get; set; }

    /// <summary>
    /// Gets or sets the value of the endereco property.
    /// </summary>
    public string endereco { get; set; }

    /// <summary>
    /// Gets or sets the value of the bairro property.
    /// </summary>
    public string bairro { get; set; }

    /// <summary>
    /// Gets or sets the value of the cidade property.
    /// </summary>
    public string cidade { get; set; }

    /// <summary>
    /// Gets or sets the value of the uf property.
    /// </summary>
    public string uf { get; set; }

    /// <summary>
    /// Gets or sets the value of the cep property.
    /// </summary>
    public string cep { get; set; }

    /// <summary>
    /// Gets or sets the value of the email property.
    /// </summary>
    public string email { get; set; }

    /// <summary>
    /// Gets or sets the value of the ddd property.
    /// </summary>
    public string ddd { get; set; }

    /// <summary>
    /// Gets or sets the value of the telefone property.
    /// </summary>
    public string telefone { get; set; }

    /// <summary>
    /// Gets or sets the value of the campoLivre property.
    /// </summary>
    public string campoLivre { get; set; }

    /// <summary>
    /// Gets or sets the value of the tipoPessoaSacador property.
    /// </summary>
    public string tipoPessoaSacador { get; set; }

    /// <summary>
    /// Gets or sets the value of the cnpjCPFSacador property.
    /// </summary>
    public string cnpjCPFSacador { get; set; }

    /// <summary>
    /// Gets or sets the value of the nomeSacador property.
    /// </summary>
    public string nomeSacador { get; set; }

    /// <summary>
    /// Gets or sets the value of the enderecoSacador property.
    /// </summary>
    public string enderecoSacador { get; set; }

    /// <summary>
    /// Gets or sets the value of the bairroSacador property.
    /// </summary>
    public string bairroSacador { get; set; }

    /// <summary>
    /// Gets or sets the value of the cepSacador property.
    /// </summary>
    public string cepSacador { get; set; }

    /// <summary>
    /// Gets or sets the value of the cidadeSacador property.
    /// </summary>
    public string cidadeSacador { get; set; }

    /// <summary>
    /// Gets or sets the value of the ufSacador property.
    /// </summary>
    public string ufSacador { get; set; }

    /// <summary>
    /// Gets or sets the value of the mensagem1 property.
    /// </summary>
    public string mensagem1 { get; set; }

    /// <summary>
    /// Gets or sets the value of the mensagem2 property.
    /// </summary>
    public string mensagem2 { get; set; }

    /// <summary>
    /// Gets or sets the value of the mensagem3 property.
    /// </summary>
    public string mensagem3 { get; set; }

    /// <summary>
    /// Gets or sets the value of the mensagem4 property.
    /// </summary>
    public string mensagem4 { get; set; }

    /// <summary>
    /// Gets or sets the value of the mensagem5 property.
    /// </summary>
    public string mensagem5 { get; set; }

    /// <summary>
    /// Gets or sets the value of the codDesconto1 property.
    /// </summary>
    public string codDesconto1 { get; set; }

    /// <summary>
    /// Gets or sets the value of the vlrDesconto1 property.
    /// </summary>
    public string vlrDesconto1 { get; set; }

    /// <summary>
    /// Gets or sets the value of the txDesconto1 property.
    /// </summary>
    public string txDesconto1 { get; set; }

    /// <summary>
    /// Gets or sets the value of the dataDesconto1 property.
    /// </summary>
    public string dataDesconto1 { get; set; }

    /// <summary>
    /// Gets or sets the value of the codDesconto2 property.
    /// </summary>
    public string codDesconto2 { get; set; }

    /// <summary>
    /// Gets or sets the value of the vlrDesconto2 property.
    /// </summary>
    public string vlrDesconto2 { get; set; }

    /// <summary>
    /// Gets or sets the value of the txDesconto2 property.
    /// </summary>
    public string txDesconto2 { get; set; }

    /// <summary>
    /// Gets or sets the value of the dataDesconto2 property.
    /// </summary>
    public string dataDesconto2 { get; set; }

    /// <summary>
    /// Gets or sets the value of the codDesconto3 property.
    /// </summary>
    public string codDesconto3 { get; set; }

    /// <summary>
    /// Gets or sets the value of the vlrDesconto3 property.
    /// </summary>
    public string vlrDesconto3 { get; set; }

    /// <summary>
    /// Gets or sets the value of the txDesconto3 property.
    /// </summary>
    public string txDesconto3 { get; set; }

    /// <summary>
    /// Gets or sets the value of the dataDesconto3 property.
    /// </summary>
    public string dataDesconto3 { get; set; }

    /// <summary>
    /// Gets or sets the value of the codMulta property.
    /// </summary>
    public string codMulta { get; set; }

    /// <summary>
    /// Gets or sets the value of the dataMulta property.
    /// </summary>
    public string dataMulta { get; set; }

    /// <summary>
    /// Gets or sets the value of the txMulta property.
    /// </summary>
    public string txMulta { get; set; }

    /// <summary>
    /// Gets or sets the value of the vlrMulta property.
    /// </summary>
    public string vlrMulta { get; set; }

    /// <summary>
    /// Gets or sets the value of the codMora property.
    /// </summary>
    public string codMora { get; set; }

    /// <summary>
    /// Gets or sets the value of the dataMora property.
    /// </summary>
    public string dataMora { get; set; }

    /// <summary>
    /// Gets or sets the value of the txMora property.
    /// </summary>
    public string txMora { get; set; }

    /// <summary>
    /// Gets or sets the value of the vlrMora property.
    /// </summary>
    public string vlrMora { get; set; }

    /// <summary>
    /// Gets or sets the value of the possuiAgenda property.
    /// </summary>
    public string possuiAgenda { get; set; }

    /// <summary>
    /// Gets or sets the value of the tipoAgendamento property.
    /// </summary>
    public string tipoAgendamento { get; set; }

    /// <summary>
    /// Gets or sets the value of the criterioDias property.
    /// </summary>
    public string criterioDias { get; set; }

    /// <summary>
    /// Gets or sets the value of the numDiasAgenda property.
    /// </summary>
    public string numDiasAgenda { get; set; }

    /// <summary>
    /// Gets or sets the value of the Usuario property.
    /// </summary>
    public string Usuario { get; set; }

    /// <summary>
    /// Gets or sets the value of the Token property.
    /// </summary>
    public int Token { get; set; }
}
