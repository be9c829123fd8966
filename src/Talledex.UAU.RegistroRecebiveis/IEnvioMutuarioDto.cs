/*
 * Defines the borrower personal data payload: person type, name or company name, CPF/CNPJ,
 * address, birth date and place of birth, RG with state, issuer and date, profession, marital data
 * with spouse CPF and wedding date, legal guardian details and documentoDi. All fields are
 * strings, dates included.
 */
namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de mutuario para realizar a requisição na CERC
    /// </summary>
    public interface IEnvioMutuarioDto
    {
        string tipoOperacao { get; set; }
        string tipoPessoa { get; set; }
        string nomeRazaoSocial { get; set; }
        string cpfCnpj { get; set; }
        string cep { get; set; }
        string logradouro { get; set; }
        string numero { get; set; }
        string complemento { get; set; }
        string dataNascimento { get; set; }
        string naturalidade { get; set; }
        string rg { get; set; }
        string rgEstado { get; set; }
        string rgOrgao { get; set; }
        string rgDataExpedicao { get; set; }
        string profissao { get; set; }
        string estadoCivil { get; set; }
        string cpfConjuge { get; set; }
        string dataCasamento { get; set; }
        string nomeResponsavelLegal { get; set; }
        string cpfResponsavelLegal { get; set; }
        string tipoResponsavelLegal { get; set; }
        string documentoDi { get; set; }
    }
}
