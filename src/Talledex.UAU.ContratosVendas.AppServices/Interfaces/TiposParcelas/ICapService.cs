using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    /// <summary>
    /// Read-only lookup for installment type setup.
    /// </summary>
    public interface ICapService
    {
        /// <summary>
        /// Consulta registros da tabela Cap_cger
        /// </summary>
        /// <typeparam name="T">Interface referente a classe retorno</typeparam>
        List<T> ConsultarCap<T>() where T : class, ICap;
    }
}
