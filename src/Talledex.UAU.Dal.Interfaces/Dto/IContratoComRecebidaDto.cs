/*
 * Declares a smaller contract tagged with the same RegistroRecebiveisContrato table name as
 * IContratoDto, holding TipoOperacao, the two external references and the Empresa/Obra/Venda
 * triple, plus Mapa, which IContratoDto lacks.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("RegistroRecebiveisContrato")]
    public interface IContratoComRecebidaDto : IDataBase
    {
        string TipoOperacao { get; set; }
        string ReferenciaExternaProjeto { get; set; }
        string ReferenciaExternaContrato { get; set; }
        int Mapa { get; set; }
        int Empresa { get; set; }
        string Obra { get; set; }
        int Venda { get; set; }
    }
}
