using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Row of the ParamStatusCobExcluida table: lists, for each parameter and financing instalment
    /// link, the billing statuses that may not be changed.
    /// </summary>
    [Table("ParamStatusCobExcluida")]
    [DataContract]
    public class ParametroStatusCobrancaExcluida : IEquatable<IParametroStatusCobrancaExcluida>,
                                                   IParametroStatusCobrancaExcluida,
                                                   IDataBase
    {
        /// <summary>
        /// Identificador
        /// </summary>
        [DataMember(Name = "NumParam_psce")]
        public int NumParam_psce { get; set; }

        /// <summary>
        /// Identificador único do rrelação entre parametro cobrança e a parcela de financiamento associados a referida configuração
        /// </summary>
        [DataMember(Name = "IdParamParcFin_psce")]
        public int IdParamParcFin_psce { get; set; }

        /// <summary>
        /// Identificador da tabela StatusCobExcluida que descreve qual evento da parcela não poderá ser alterado
        /// </summary>
        [DataMember(Name = "IdStatusCobranca_psce")]
        public int IdStatusCobranca_psce { get; set; }

        /// <summary>
        /// All three identifiers are hashed. The same status under another parameter is a separate
        /// record.
        /// </summary>
        public override int GetHashCode() =>
                HashCode.Start
                    .Hash(NumParam_psce)
                    .Hash(IdParamParcFin_psce)
                    .Hash(IdStatusCobranca_psce);

        public override bool Equals(object obj)
        {
            return Equals(obj as IParametroStatusCobrancaExcluida);
        }

        /// <summary>
        /// Equality compares the three hashed identifiers.
        /// </summary>
        public bool Equals(IParametroStatusCobrancaExcluida other)
        {
            if (other is null)
                return false;

            return NumParam_psce == other.NumParam_psce
                && IdParamParcFin_psce == other.IdParamParcFin_psce
                && IdStatusCobranca_psce == other.IdStatusCobranca_psce;
        }
    }
}
