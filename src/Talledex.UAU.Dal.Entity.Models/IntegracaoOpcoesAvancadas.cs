/*
 * Maps a row of the IntegracaoOpcoesAvancadas table, keyed by the long Num_ioa. Value equality and
 * a hash are built over all five properties. The class has no DataContract attributes and no
 * ToString override.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using System;
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;

    [Table("IntegracaoOpcoesAvancadas")]
    public class IntegracaoOpcoesAvancadas : IEquatable<IIntegracaoOpcoesAvancadas>, IIntegracaoOpcoesAvancadas
    {
        [Key]
        public long Num_ioa { get; set; }
        public string NomeConfig_ioa { get; set; }
        public string ValorConfig_ioa { get; set; }
        public string Servico_ioa { get; set; }
        public byte Processo_ioa { get; set; }

        #region Equals e HashCode
        /// <summary>
        /// Anything that is not an IIntegracaoOpcoesAvancadas, null included, turns into null
        /// through 'as' and compares unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IIntegracaoOpcoesAvancadas);

        /// <summary>
        /// Equality is decided by comparing every hashed field. A null argument always gives false.
        /// </summary>
        public bool Equals(IIntegracaoOpcoesAvancadas other)
        {
            // The three strings compare ordinally with ==, where two nulls match. Processo_ioa is
            // a byte, so it holds values from 0 to 255.
            if (other is null)
                return false;
            else
                return Num_ioa == other.Num_ioa
                    && NomeConfig_ioa == other.NomeConfig_ioa
                    && ValorConfig_ioa == other.ValorConfig_ioa
                    && Servico_ioa == other.Servico_ioa
                    && Processo_ioa == other.Processo_ioa;
        }

        public override int GetHashCode()
        {
            // Hashes the same five properties that Equals compares, so any two instances Equals
            // accepts get the same hash.
            HashCode hashCode = HashCode.Start;

            hashCode = hashCode.Hash<long>(Num_ioa);
            hashCode = hashCode.Hash<string>(NomeConfig_ioa);
            hashCode = hashCode.Hash<string>(ValorConfig_ioa);
            hashCode = hashCode.Hash<string>(Servico_ioa);
            hashCode = hashCode.Hash<byte>(Processo_ioa);

            return hashCode;
        }
        #endregion
    }
}
