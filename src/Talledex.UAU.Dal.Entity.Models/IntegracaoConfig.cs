/*
 * Maps one row of the IntegracaoConfig table to a mutable object whose five properties are also
 * exposed for data-contract serialization. Value equality, hashing and a JSON-like ToString are
 * all built over the same five properties, so two instances loaded from identical rows compare
 * equal and share a hash. Num_intc is the only property marked as key.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;
    using System;
    using System.Runtime.Serialization;
    using System.Text;

    [DataContract]
    [Table("IntegracaoConfig")]
    public class IntegracaoConfig : IEquatable<IIntegracaoConfig>, IIntegracaoConfig
    {
		/// <summary>
		/// Each DataMember name repeats its property name, so the serialized field name stays fixed
		/// even if the C# property is renamed.
		/// </summary>
		[DataMember(Name ="Num_intc")]
		[Key()]
		 public int Num_intc { get; set; }

		[DataMember(Name ="NumInt_intc")]
		 public int NumInt_intc { get; set; }

		[DataMember(Name ="Configuracao_intc")]
		 public string Configuracao_intc { get; set; }

		[DataMember(Name ="Valor_intc")]
		 public string Valor_intc { get; set; }

		[DataMember(Name ="Ativo_intc")]
		 public bool Ativo_intc { get; set; }

        #region Overrides
        /// <summary>
        /// Every property feeds the hash, so any field change gives a different value. Equals
        /// compares the same fields.
        /// </summary>
        public override int GetHashCode()
        {
            // Each Hash call's result is assigned back to hashCode, and the final value is
            // converted to int by the return.
            HashCode hashCode = HashCode.Start;
            hashCode = hashCode.Hash<int>(Num_intc);
            hashCode = hashCode.Hash<int>(NumInt_intc);
            hashCode = hashCode.Hash<string>(Configuracao_intc);
            hashCode = hashCode.Hash<string>(Valor_intc);
            hashCode = hashCode.Hash<bool>(Ativo_intc);

            return hashCode;
        }

        /// <summary>
        /// An argument that is not an IIntegracaoConfig, or is null, becomes null through 'as', so
        /// the typed Equals returns false.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IIntegracaoConfig);

        /// <summary>
        /// Two instances count as equal when every hashed field matches. Null is never equal. Any
        /// IIntegracaoConfig implementation can be compared, not only this class.
        /// </summary>
        public bool Equals(IIntegracaoConfig other)
        {
            // Strings compare with ==, which is ordinal and case-sensitive, and two null strings
            // count as equal.
            if (other is null)
                return false;
            else
                return Num_intc == other.Num_intc
                    && NumInt_intc == other.NumInt_intc
                    && Configuracao_intc == other.Configuracao_intc
                    && Valor_intc == other.Valor_intc
                    && Ativo_intc == other.Ativo_intc;
        }

        public override string ToString()
        {
            // Values are inserted as they are. For Num_intc 5, NumInt_intc 2, Configuracao_intc
            // "A", Valor_intc "1" and Ativo_intc true the result is
            // {"Num_intc":5,"NumInt_intc":2,"Configuracao_intc":"A","Valor_intc":"1","Ativo_intc":True}.
            // A null string formats as empty, giving "".
            StringBuilder strJson = new StringBuilder();

            strJson.Append("{");

            strJson.AppendFormat("\"Num_intc\":{0}", Num_intc);
            strJson.AppendFormat(",\"NumInt_intc\":{0}", NumInt_intc);
            strJson.AppendFormat(",\"Configuracao_intc\":\"{0}\"", Configuracao_intc);
            strJson.AppendFormat(",\"Valor_intc\":\"{0}\"", Valor_intc);
            strJson.AppendFormat(",\"Ativo_intc\":{0}", Ativo_intc.ToString());

            strJson.Append("}");

            return strJson.ToString();
        }
        #endregion
    }
}
