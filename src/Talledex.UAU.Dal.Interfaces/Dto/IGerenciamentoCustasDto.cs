/*
 * Row shape extending IDataBase that points to one parcela by company, obra, venda, number, type
 * and general number.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IGerenciamentoCustasDto : IDataBase
    {
        int Empresa { get; set; }
        string Obra { get; set; }
        int Venda { get; set; }
        int NumeroParcela { get; set; }
        string TipoParcela { get; set; }
        int NumeroGeralParcela { get; set; }

    }
}
