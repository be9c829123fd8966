/*
 * Holds a ConfigCapVendaEmpresa row with a company number, a number, a description, a default flag
 * and a type. It has value equality over all five.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("ConfigCapVendaEmpresa")]
    [DataContract]
    public class ConfigCapVendaEmpresa : IConfigCapVendaEmpresa
    {
        [DataMember(Name = "Empresa_ccve")]
        public short Empresa_ccve { get; set; }

        [DataMember(Name = "Num_ccve")]
        public int Num_ccve { get; set; }

        [DataMember(Name = "Descr_ccve")]
        public string Descr_ccve { get; set; }

        /// <summary>
        /// Padrao_ccve is a bool and takes part in equality.
        /// </summary>
        [DataMember(Name = "Padrao_ccve")]
        public bool Padrao_ccve { get; set; }

        [DataMember(Name = "TipoPar_ccve")]
        public string TipoPar_ccve { get; set; }

        public override bool Equals(object obj) => this.Equals(obj as IConfigCapVendaEmpresa);

        /// <summary>
        /// No property here is marked as a key. Equality therefore depends on every value, and
        /// changing any one makes an object unequal to its former copy.
        /// </summary>
        public bool Equals(IConfigCapVendaEmpresa other)
        {
            if (other == null)
            {
                return false;
            }

            return this.Empresa_ccve == other.Empresa_ccve
                && this.Num_ccve == other.Num_ccve
                && this.Descr_ccve == other.Descr_ccve
                && this.Padrao_ccve == other.Padrao_ccve
                && this.TipoPar_ccve == other.TipoPar_ccve;
        }
        /// <summary>
        /// The hash covers the same five fields Equals compares, so equal objects hash alike. A
        /// property changed while the object is a hash key moves its hash.
        /// </summary>
        public override int GetHashCode() =>
            HashCode.Start
                .Hash(this.Empresa_ccve)
                .Hash(this.Num_ccve)
                .Hash(this.Descr_ccve)
                .Hash(this.Padrao_ccve)
                .Hash(this.TipoPar_ccve);
    }
}
