/*
 * Represents one ParametroCobrancaObraTipoParc row. Its composite key is the four [ExplicitKey]
 * members TipoParc_pot, Empresa_pot, Obra_pot and NumPcb_pot, and two more members hold who
 * registered it and when. Equals(object) passes an interface cast to the typed Equals, and both it
 * and GetHashCode cover all six properties, key and non-key.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("ParametroCobrancaObraTipoParc")]
    [DataContract]
    public class ParametroCobrancaObraTipoParc : IEquatable<IParametroCobrancaObraTipoParc>,
                                                 IParametroCobrancaObraTipoParc,
                                                 IDataBase
    {
        /// <summary>
        /// Each DataMember Name repeats its property name, so the serialized name stays fixed even
        /// if the property is renamed.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "TipoParc_pot")]
        public string TipoParc_pot { get; set; }

        /// <summary>
        /// Empresa_pot is a short, unlike the int company members elsewhere, so values above 32767
        /// cannot be stored in it.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Empresa_pot")]
        public short Empresa_pot { get; set; }

        [ExplicitKey]
        [DataMember(Name = "Obra_pot")]
        public string Obra_pot { get; set; }

        [ExplicitKey]
        [DataMember(Name = "NumPcb_pot")]
        public int NumPcb_pot { get; set; }

        [DataMember(Name = "UsrCad_pot")]
        public string UsrCad_pot { get; set; }

        /// <summary>
        /// DataCad_pot is compared by ticks, so the same key stamped one tick apart gives unequal
        /// objects.
        /// </summary>
        [DataMember(Name = "DataCad_pot")]
        public DateTime DataCad_pot { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IParametroCobrancaObraTipoParc);
        }

        /// <summary>
        /// Compares every hashed field, so two rows with the same key but a different registering
        /// user are not equal.
        /// </summary>
        public bool Equals(IParametroCobrancaObraTipoParc other)
        {
            if (other is null)
                return false;

            return TipoParc_pot == other.TipoParc_pot
                && Empresa_pot == other.Empresa_pot
                && Obra_pot == other.Obra_pot
                && NumPcb_pot == other.NumPcb_pot
                && UsrCad_pot == other.UsrCad_pot
                && DataCad_pot == other.DataCad_pot;
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(TipoParc_pot)
                .Hash(Empresa_pot)
                .Hash(Obra_pot)
                .Hash(NumPcb_pot)
                .Hash(UsrCad_pot)
                .Hash(DataCad_pot);
        }
    }
}
