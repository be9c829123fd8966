/*
 * Declares charging-parameter lookups by installment type, banks for a string of companies, and
 * all companies for a given usuario.
 */
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IParametroCobrancaService
    {
        List<T> ConsultaParametroCobranca<T>(string tipoParcela) where T : class, IParametroCobranca;

        /// <summary>
        /// This method returns IBanco rows, not IParametroCobranca rows.
        /// </summary>
        List<T> ConsultaParametroCobrancaPorEmpresa<T>(string empresas) where T : class, IBanco;

        List<T> ConsultarTodasEmpresas<T>(string usuario) where T : class, IEmpresa;
    }
}
