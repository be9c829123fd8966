using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// Interface da consulta de empresas.
    /// </summary>
    public interface IEmpresasPopUp
    {
        #region Métodos

        /// <summary>
        /// Consulta as empresas do usuário.
        /// </summary>
        IEnumerable<IEmpresas> ConsultarEmpresas(string usuario);

        #endregion
    }
}
