/*
 * Extends the HistIntegracaoHCM entity with two display values, an Empresa number and its
 * description text.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class HistIntegracaoHCMDto : HistIntegracaoHCM, IHistIntegracaoHCMDto
    {
        #region Auxiliares
        /// <summary>
        /// Nullable, so null can mark a missing value.
        /// </summary>
        public Int16? Empresa { get; set; }

        public string EmpresaDescr { get; set; }


        #endregion
    }
}
