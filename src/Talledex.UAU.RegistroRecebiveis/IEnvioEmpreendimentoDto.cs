/*
 * Defines the development payload: project reference and idSpe, registry data, company and
 * contact, address, use and implementation type, incorporation and patrimony records, bank
 * domicile, validation partners, links, descriptions and reference month. Every field is a string
 * except quantidadeQuadrasTorres.
 */
namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de empreendimento para realizar a requisição na CERC
    /// </summary>
    public interface IEnvioEmpreendimentoDto
    {
        string tipoOperacao { get; set; }
        string referenciaExternaProjeto { get; set; }
        string idSpe { get; set; }
        string cns { get; set; }
        string numeroMatricula { get; set; }
        string dd { get; set; }
        string razaoSocial { get; set; }
        string nomeComercial { get; set; }
        /// <summary>
        /// Dates here, such as dataAtualizacao, dataIncorporacao and dataPatrimonio, are strings,
        /// so this type sets no date format on them.
        /// </summary>
        string dataAtualizacao { get; set; }
        string cpfResponsavel { get; set; }
        string nomeContato { get; set; }
        string email { get; set; }
        string celular { get; set; }
        string cep { get; set; }
        string logradouro { get; set; }
        string numero { get; set; }
        string complemento { get; set; }
        string desenvolvedorImobiliario { get; set; }
        string uso { get; set; }
        string tipoImplantacao { get; set; }
        string registroIncorporacao { get; set; }
        string ri { get; set; }
        string dataIncorporacao { get; set; }
        string patrimonio { get; set; }
        string averbacao { get; set; }
        string dataPatrimonio { get; set; }
        string domicilioBancario { get; set; }
        /// <summary>
        /// The only integer field, so unlike the string fields it cannot hold null.
        /// </summary>
        int quantidadeQuadrasTorres { get; set; }
        string avaliacao { get; set; }
        string parceirosValidacao { get; set; }
        string cnpjParceiroValidacao { get; set; }
        string contexto { get; set; }
        string linkGoogleMaps { get; set; }
        string descricao { get; set; }
        string areasComuns { get; set; }
        string urlSiteEmpreendimento { get; set; }
        string manutencaoEmpreendimentoFinalizada { get; set; }
        string mesReferencia { get; set; }
    }
}
