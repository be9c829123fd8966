/*
 * Represents one row of the ParamParcFin table, with value equality over its five properties; the
 * Table attribute maps the class to that table because the names differ. GetHashCode is an
 * expression body placed before Equals, and Equals(object) passes an interface cast to the typed
 * Equals.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("ParamParcFin")]
    [DataContract]
    public class ParametroParcelaFinanciamento : IEquatable<IParametroParcelaFinanciamento>,
                                                 IParametroParcelaFinanciamento,
                                                 IDataBase
    {
        [ExplicitKey]
        [DataMember(Name = "NumParam_ppf")]
        public int NumParam_ppf { get; set; }

        [DataMember(Name = "TipoCusta_ppf")]
        public int TipoCusta_ppf { get; set; }

        /// <summary>
        /// DiaVencimento_ppf is a plain int with no range check here, so any value, including 0 or
        /// 40, is accepted and compared.
        /// </summary>
        [DataMember(Name = "DiaVencimento_ppf")]
        public int DiaVencimento_ppf { get; set; }

        /// <summary>
        /// Competencia_ppf is a full DateTime, so two values in the same month but on different
        /// days or at different times are unequal.
        /// </summary>
        [DataMember(Name = "Competencia_ppf")]
        public DateTime Competencia_ppf { get; set; }

        [DataMember(Name = "PadraoCobrancaObra_ppf")]
        public byte PadraoCobrancaObra_ppf { get; set; }

        /// <summary>
        /// All five fields are hashed, including the key. Equals compares the same five fields.
        /// </summary>
        public override int GetHashCode() =>
            HashCode.Start
                .Hash(NumParam_ppf)
                .Hash(TipoCusta_ppf)
                .Hash(DiaVencimento_ppf)
                .Hash(Competencia_ppf)
                .Hash(PadraoCobrancaObra_ppf);

        public override bool Equals(object obj)
        {
            // A null obj, or one that does not implement IParametroParcelaFinanciamento, casts to
            // null and yields false.
            return Equals(obj as IParametroParcelaFinanciamento);
        }

        public bool Equals(IParametroParcelaFinanciamento other)
        {
            if (other is null)
                return false;

            return NumParam_ppf == other.NumParam_ppf
                && TipoCusta_ppf == other.TipoCusta_ppf
                && DiaVencimento_ppf == other.DiaVencimento_ppf
                && Competencia_ppf == other.Competencia_ppf
                && PadraoCobrancaObra_ppf == other.PadraoCobrancaObra_ppf;
        }
    }
}
