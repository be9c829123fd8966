/*
 * Declares lookups for a process filter screen: banks, electronic payment forms for a bank,
 * payment types for a string of forms, and screen layouts stored and read by screen code and user.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IFiltroProcessosService
    {
        long InsertConfigLayoutTela(IConfigLayoutTela obj);
        IEnumerable<IBancos> ConsultarBancos();
        IEnumerable<IFormaPagamentoEletronico> ConsultarFormaPagamentoEletronico(int banco);
        IEnumerable<ITipoPagamentoEletronico> ConsultarTipoPagamentoEletronico(string formasPagamento);
        IConfigLayoutTela ConsultarConfigLayoutTela(string codTela, string usrAtivo);
    }
}
