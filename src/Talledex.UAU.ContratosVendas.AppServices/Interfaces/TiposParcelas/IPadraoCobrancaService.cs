/*
 * Lists the charging patterns for one installment type and deletes them by company, work and type.
 */
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IPadraoCobrancaService
    {
        List<T> ConsultaPadraoCobranca<T>(string tipoParcela) where T : class, IPadraoCobranca;

        /// <summary>
        /// empresa is short here, while IPadraoCobranca.Empresa_pot is int.
        /// </summary>
        void DeletaPadraoCobranca(short empresa, string obra, string tipoParc);
    }
}
