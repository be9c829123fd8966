using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    /// <summary>
    /// Read-only lookup for installment type setup.
    /// </summary>
    public interface ICatMovFinService
    {
        /// <summary>
        /// Consulta registros na tabela Catmovfin
        /// </summary>
        /// <typeparam name="T">Entidade de retorno</typeparam>
        List<T> ConsultarCatMovFin<T>() where T : class, ICatMovFin;
    }
}
