/*
 * Repository contract for IntermediarioDigitalCob records: it adds an insert that returns a result
 * DTO and a Boleto lookup by SeuNumero and bank.
 */
using Talledex.UAU.Cobrancas.Services.Data;
using Talledex.UAU.Cobrancas.Services.Dominios;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Dados
{
    public interface IIntermediarioDigitalRepository : IRepository<IntermediarioDigitalCob>
    {
        IResultadoIntermediarioDto Adicionar(IntermediarioDigitalCob intermediario);

        Boleto ObterPorId(long SeuNumero, int banco);
        
    }
}
