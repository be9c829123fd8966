/*
 * Declares the data-access contract for HCM pending-item payment records: saving a list, removing
 * by id, lookups by pending item and process, changing form and type, and checking bank payment
 * types and grouped processes.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IPendenciaFinanceiraHCMPagamentoService
    {
        void Gravar(IList<IPendenciaFinanceiraHCMPagamento> value);

        int Remover(int id);

        IEnumerable<IPendenciaFinanceiraHCMPagamento> Buscar();

        IPendenciaFinanceiraHCMPagamento BuscarPorPendencia(int value, bool rateio);

        /// <summary>
        /// numRateio may be null, and isAgrupado defaults to false.
        /// </summary>
        int AlterarFormaTipo(string valForma, string valTipo, int numPendencia, int? numRateio, bool isAgrupado = false);

        int VerificarAgrupamentoProc(int numproc, string obra, int empresa);

        IEnumerable<IPendenciaFinanceiraHCMPagamento> BuscarPendProcGerado(string obra, int empresa, int numproc);

        /// <summary>
        /// The last argument is a byte tipoAtualizacao, and IdPendPag identifies the record to
        /// change.
        /// </summary>
        int AlterarFormaPagamento(string valForma, int valTipo, int IdPendPag, string emissao, int banco, string conta, string convenio, Byte tipoAtualizacao);

        /// <summary>
        /// Each tuple holds a numTpe, a type code and its description for one form and bank.
        /// </summary>
        List<(int numTpe, int codTipo, string descricaoTipo)> VerificarSeFormaTemTipoPag(string forma, int banco);

        bool HasConection();

        int ValidarFormaTipoProcessoAgrupadoSql(string obra, string numproc, string empresa);
    }
}
