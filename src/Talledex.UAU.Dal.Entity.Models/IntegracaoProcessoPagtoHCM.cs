/*
 * Part of the Dapper-mapped entity for table IntegracaoProcessoPagtoHCM, adding the IDataBase type
 * lookup and value equality against any IIntegracaoProcessoPagtoHCM. Equality compares eighteen
 * fields and does not look at object identity.
 */
using Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Classe que representa a tabela [IntegracaoProcessoPagtoHCM] no Banco de Dados
    /// </summary>
    [Table("IntegracaoProcessoPagtoHCM")]
    [DataContract]
    public partial class IntegracaoProcessoPagtoHCM : IEquatable<IIntegracaoProcessoPagtoHCM>, IIntegracaoProcessoPagtoHCM, IDataBase
    {
        #region IDataBase
        /// <summary>
        /// Because this is an explicit interface implementation, it is only reachable through an
        /// IDataBase reference. It reports the runtime type, so a subclass instance reports the
        /// subclass.
        /// </summary>
        Type IDataBase.GetType()
        {
            // Inside the class, this call binds to object.GetType rather than to the explicit
            // interface method, so it does not recurse.
            return this.GetType();
        }
        #endregion
        #region IEquatable
        /// <summary>
        /// Accepts any implementation of the interface, not only this class, so two different
        /// concrete types with matching values compare equal.
        /// </summary>
        public bool Equals(IIntegracaoProcessoPagtoHCM other)
		{
            if (other == null)
                return false;

			// The && chain stops at the first mismatch. The audit fields UsrAlteracao_iph and
			// DtAlteracao_iph are included, so rows differing only in who or when they were
			// changed are unequal.
			return this.Num_iph == other.Num_iph && this.CodCifHCM_iph == other.CodCifHCM_iph && this.CodForn_iph == other.CodForn_iph && this.GerarDocFiscal_iph == other.GerarDocFiscal_iph && this.EspecieDoc_iph == other.EspecieDoc_iph && this.DtDocFiscal_iph == other.DtDocFiscal_iph && this.UsrAlteracao_iph == other.UsrAlteracao_iph && this.DtAlteracao_iph == other.DtAlteracao_iph && this.TipoFornecedor_iph == other.TipoFornecedor_iph && this.AgruparProcesso_iph == other.AgruparProcesso_iph && this.CodFornProcAgrupado_iph == other.CodFornProcAgrupado_iph && this.AgruparComOutrosCIF_iph == other.AgruparComOutrosCIF_iph && this.Encargo_iph == other.Encargo_iph && this.ProcServico_iph == other.ProcServico_iph && this.CodComp_iph == other.CodComp_iph && this.TipoImposto_iph == other.TipoImposto_iph && this.CodIns_iph == other.CodIns_iph && this.NumCimp_iph == other.NumCimp_iph;
        }
        #endregion
    }
}
