/*
 * Declares an IDataBase interface marked with a Table attribute naming
 * MapaConfigEmpreendimentoParcelas, holding a long NumConfigEmpreendimento_mcep, TipoPar_mcep and
 * Descricao_par.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("MapaConfigEmpreendimentoParcelas")]
    public interface IParcelasTipoEmpreendimentoDto : IDataBase
    {
        long NumConfigEmpreendimento_mcep { get; set; }

        string TipoPar_mcep { get; set; }

        string Descricao_par { get; set; }
    }
}
