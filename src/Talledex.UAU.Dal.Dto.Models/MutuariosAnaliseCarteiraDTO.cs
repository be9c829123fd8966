using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    ///  Classe para retorno da análise da carteira de investidores Existentes
    /// </summary>
    public class MutuariosAnaliseCarteiraDTO : IEquatable<IMutuariosAnaliseCarteiraDTO>, IMutuariosAnaliseCarteiraDTO
    {
        /// <summary>
        /// ChaveVenda
        /// </summary>
        public string ChaveVenda { get; set; }

        /// <summary>
        /// Tipo_Pes
        /// </summary>
        public byte tipo_pes { get; set; }

        /// <summary>
        /// Nome_Pes
        /// </summary>
        public string nome_pes { get; set; }

        /// <summary>
        /// Tipo_Pessoa
        /// </summary>
        public string Tipo_Pessoa { get; set; }

        /// <summary>
        /// CPF_Pes
        /// </summary>
        public string cpf_pes { get; set; }

        /// <summary>
        ///  Percentual pertencente ao titular
        /// </summary>
        public double PorcTitular_Cven { get; set; }

        /// <inheritdoc/>
        public override bool Equals(object obj) => Equals(obj as IMutuariosAnaliseCarteiraDTO);
        /// <inheritdoc/>
        public bool Equals(IMutuariosAnaliseCarteiraDTO other)
        {
            // A null argument is never equal to this instance.
            if (other is null)
            {
                return false;
            }

            // Equality compares the six fields; other implementations fall back to the hash.
            if (other is MutuariosAnaliseCarteiraDTO o)
            {
                return ChaveVenda == o.ChaveVenda
                    && tipo_pes == o.tipo_pes
                    && nome_pes == o.nome_pes
                    && Tipo_Pessoa == o.Tipo_Pessoa
                    && cpf_pes == o.cpf_pes
                    && PorcTitular_Cven.Equals(o.PorcTitular_Cven);
            }

            return GetHashCode() == other.GetHashCode();
        }

        /// <inheritdoc/>
        public override int GetHashCode()
        {
            // All six properties feed the hash, including the double percentage. Changing any
            // property after insertion into a hashed collection leaves the entry unreachable.
            var hash = HashCode.Start;
            hash = hash.Hash(ChaveVenda);
            hash = hash.Hash(tipo_pes);
            hash = hash.Hash(nome_pes);
            hash = hash.Hash(Tipo_Pessoa);
            hash = hash.Hash(cpf_pes);
            hash = hash.Hash(PorcTitular_Cven);

            return (int)hash;
        }
    }
}
