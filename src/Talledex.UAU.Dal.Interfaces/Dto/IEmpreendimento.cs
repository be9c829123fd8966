/*
 * Carries the Table attribute naming Empreendimento and extends IDataBase, holding registration,
 * incorporation, patrimony, banking, evaluation and contact text for one project. Every property
 * is a string with a camelCase name, including the date-named, URL and link fields.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("Empreendimento")]
    public interface IEmpreendimento : IDataBase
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
        /// dataAtualizacao, dataIncorporacao and dataPatrimonio are strings, so no date format or
        /// range is enforced by the type.
        /// </summary>
        string dataAtualizacao { get; set; }
        string desenvolvedorImobiliario { get; set; }
        string uso { get; set; }
        string tipoImplantacao { get; set; }
        string registroIncorporacao { get; set; }
        string ri { get; set; }
        string dataIncorporacao { get; set; }
        string patrimonio { get; set; }
        string averbacao { get; set; }
        string dataPatrimonio { get; set; }
        /// <summary>
        /// domicilioBancario is a single string here, not an IDomicilioBancarioDto.
        /// </summary>
        string domicilioBancario { get; set; }
        string avaliacao { get; set; }
        string parceirosValidacao { get; set; }
        string cnpjParceiroValidacao { get; set; }
        string contexto { get; set; }
        string linkGoogleMaps { get; set; }
        string areasComuns { get; set; }
        string urlSiteEmpreendimento { get; set; }

    }
}
