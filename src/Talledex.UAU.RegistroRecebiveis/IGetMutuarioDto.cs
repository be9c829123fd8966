/*
 * Defines the borrower data read back by a query: identity, address, marital and document fields
 * as strings, with contatos as a list of GetContatoMutuarioDto. The name field here is nome, not
 * nomeRazaoSocial as in IEnvioMutuarioDto.
 */
using System.Collections.Generic;

namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de mutuario para consultar um mutuario na CERC
    /// </summary>
    public interface IGetMutuarioDto
    {
        string tipoOperacao { get; set; }
        string cep { get; set; }
        string complemento { get; set; }
        List<GetContatoMutuarioDto> contatos { get; set; }
        string cpfCnpj { get; set; }
        string cpfConjuge { get; set; }
        string dataNascimento { get; set; }
        string estadoCivil { get; set; }
        string logradouro { get; set; }
        string nome { get; set; }
        string numero { get; set; }
        string profissao { get; set; }
        string rg { get; set; }
        string rgDataExpedicao { get; set; }
        string rgOrgao { get; set; }
        string tipoPessoa { get; set; }
    }
}
