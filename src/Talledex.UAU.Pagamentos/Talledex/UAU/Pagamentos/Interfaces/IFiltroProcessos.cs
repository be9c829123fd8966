/*
 * Declares saving and reading a screen layout configuration, plus lookups for banks, for
 * electronic payment forms of one bank number, and for payment types from a single forms string.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Pagamentos.Interfaces
{
    public interface IFiltroProcessos
    {
        void InserirConfigLayoutTela(IConfigLayoutTela obj);
        List<IBancos> ConsultarBancos();
        List<IFormaPagamentoEletronico> ConsultarFormaPagamentoEletronico(int banco);
        List<ITipoPagamentoEletronico> ConsultarTipoPagamentoEletronico(string formas);
        IConfigLayoutTela ConsultarConfigLayoutTela(string codTela, string usrAtivo);
    }
}
