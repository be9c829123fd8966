using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Runtime.Serialization;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Record for one row of the ConfigGeracaoReajusteAutomaticoProcObras table. Two instances
    /// count as equal when all six fields match, so any field difference, including the
    /// registration date or user, makes them unequal.
    /// </summary>
    [Table("ConfigGeracaoReajusteAutomaticoProcObras")]
    [DataContract]
    public class ConfigGeracaoReajusteAutomaticoProcObras : IEquatable<IConfigGeracaoReajusteAutomaticoProcObras>, IConfigGeracaoReajusteAutomaticoProcObras
    {       

        /// <summary>
        /// The key is marked explicit rather than plain, so Num_cgrapo identifies the row with
        /// whatever value the code assigns.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Num_cgrapo")]
        public int Num_cgrapo
        {
            get; set;
        }

        [DataMember(Name = "NumCgrap_cgrapo")]
        public int NumCgrap_cgrapo
        {
            get; set;
        }

        [DataMember(Name = "Empresa_cgrapo")]
        public Int16 Empresa_cgrapo
        {
            get; set;
        }

        [DataMember(Name = "Obra_cgrapo")]
        public string Obra_cgrapo
        {
            get; set;
        }

        [DataMember(Name = "DataCad_cgrapo")]
        public DateTime DataCad_cgrapo
        {
            get; set;
        }

        [DataMember(Name = "UsrCad_cgrapo")]
        public string UsrCad_cgrapo
        {
            get; set;
        }


        /// <summary>
        /// Every mapped property must be in this chain and in the comparison in Equals; a property
        /// left out of Equals is ignored when records are compared.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(Num_cgrapo)
                .Hash(NumCgrap_cgrapo)
                .Hash(Empresa_cgrapo)
                .Hash(Obra_cgrapo)
                .Hash(DataCad_cgrapo)
                .Hash(UsrCad_cgrapo);
        }

        public override bool Equals(object obj)
        {
            return Equals(obj as IConfigGeracaoReajusteAutomaticoProcObras);
        }

        /// <summary>
        /// A null argument is never equal. Otherwise every field hashed in GetHashCode is compared,
        /// for this class and for any other implementation of the interface.
        /// </summary>
        public bool Equals(IConfigGeracaoReajusteAutomaticoProcObras other)
        {
            if (ReferenceEquals(other, null))
            {
                return false;
            }
            return Num_cgrapo == other.Num_cgrapo
                && NumCgrap_cgrapo == other.NumCgrap_cgrapo
                && Empresa_cgrapo == other.Empresa_cgrapo
                && Obra_cgrapo == other.Obra_cgrapo
                && DataCad_cgrapo == other.DataCad_cgrapo
                && UsrCad_cgrapo == other.UsrCad_cgrapo;
        }
        

        /// <summary>
        /// Explicit implementation so the interface member does not clash with object.GetType. It
        /// returns the runtime type, for example ConfigLayoutTela rather than the interface type.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
