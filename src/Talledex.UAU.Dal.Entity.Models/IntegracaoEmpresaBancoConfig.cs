/*
 * Maps one row of the IntegracaoEmpresaBancoConfig table to a settings record: a name in
 * Configuracao_iebc and a text value in Valor_iebc, linked through NumIeb_iebc. DataContract
 * serialization writes the four properties under their own names. Value equality compares the same
 * four that GetHashCode folds in, so equal instances hash alike.
 */
#pragma warning disable 1591

namespace Talledex.UAU.Dal.Entity.Models
{
    using System;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System.Runtime.Serialization;
    using Talledex.UAU.Helpers.Estruturas;

    [Table("IntegracaoEmpresaBancoConfig")]
    [DataContract]
    public class IntegracaoEmpresaBancoConfig : IEquatable<IIntegracaoEmpresaBancoConfig>, IIntegracaoEmpresaBancoConfig, IDataBase
    {
        [Key]
        [DataMember(Name = "Num_iebc")]
        public long Num_iebc { get; set; }

        [DataMember(Name = "NumIeb_iebc")]
        public long NumIeb_iebc { get; set; }

        [DataMember(Name = "Configuracao_iebc")]
        public string Configuracao_iebc { get; set; }

        [DataMember(Name = "Valor_iebc")]
        public string Valor_iebc { get; set; }

        public override bool Equals(object obj)
        {
            // The as-cast picks the typed overload; null or an object not implementing the
            // interface becomes null and yields false.
            return this.Equals(obj as IIntegracaoEmpresaBancoConfig);
        }

        public bool Equals(IIntegracaoEmpresaBancoConfig other)
        {
            if (other == null)
                return false;

            // Two settings are equal only if every hashed field matches, so the key takes part
            // along with the name and value.
            return this.Num_iebc == other.Num_iebc
                && this.NumIeb_iebc == other.NumIeb_iebc
                && this.Configuracao_iebc == other.Configuracao_iebc
                && this.Valor_iebc == other.Valor_iebc;
        }

        public override int GetHashCode()
        {
            var hashCode = HashCode.Start;
            // Fields are folded in the same order Equals compares them, so a new property has to
            // be added both here and in Equals.
            hashCode = hashCode.Hash(this.Num_iebc);
            hashCode = hashCode.Hash(this.NumIeb_iebc);
            hashCode = hashCode.Hash(this.Configuracao_iebc);
            hashCode = hashCode.Hash(this.Valor_iebc);

            return hashCode.GetHashCode();
        }
    }
}
