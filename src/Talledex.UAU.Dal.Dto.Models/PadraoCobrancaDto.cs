/*
 * Holds one billing-pattern row read from LogUAU.PadraoCobranca: company, bank, account, agency
 * and portfolio codes with their descriptions, several boolean options and the UsaPix text.
 * Equals(object) narrows to the result interface and then compares all eighteen properties, and
 * GetHashCode folds the same eighteen through the helper hash. Two rows read separately therefore
 * compare equal only when every column matches.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Maps to the LogUAU.PadraoCobranca table through the Dapper Table attribute; equality below
    /// compares the same properties that feed the content hash.
    /// </summary>
    [Table("LogUAU.PadraoCobranca")]
    [DataContract]
    public class PadraoCobrancaDto : IEquatable<IRetornoDadosPadraoCobrancaDto>, IRetornoDadosPadraoCobrancaDto
    {
        #region "Propriedades"

        public int CodigoEmpresa { get; set; }
        public string Cnpj { get; set; }
        public string DescricaoEmpresa { get; set; }
        public int NumPadraoCobranca { get; set; }
        /// <summary>
        /// Description texts such as this one take part in equality, so two rows with the same
        /// NumPadraoCobranca but different DescPadraoCobranca text compare unequal.
        /// </summary>
        public string DescPadraoCobranca { get; set; }
        public short Status { get; set; }
        public int CodBanco { get; set; }
        public string DescBanco { get; set; }
        public string Conta { get; set; }
        public string DescConta { get; set; }
        public string Agencia { get; set; }
        public short TipoCobranca { get; set; }
        public string DescTipoCobranca { get; set; }
        public string Carteira { get; set; }
        public bool ImprimirBoleto { get; set; }
        public bool IntermediarioDigital { get; set; }
        /// <summary>
        /// UsaPix is a string rather than a bool, so Equals compares it as ordinal, case-sensitive
        /// text, and null and any text count as different values.
        /// </summary>
        public string UsaPix { get; set; }
        public bool BoletoHibrido { get; set; }

        #endregion
        #region "Equatables"

        /// <summary>
        /// The as cast turns an object of another type into null, which makes the result false. A
        /// PadraoCobrancaDto and any other implementation of the interface holding the same values
        /// compare equal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IRetornoDadosPadraoCobrancaDto);
        public bool Equals(IRetornoDadosPadraoCobrancaDto other)
        {
            // The remaining string comparisons are also ordinal and case-sensitive, and two null
            // strings count as equal.
            if (other is null)
                return false;
            // Compares, field by field, every property hashed in GetHashCode.
            return Agencia == other.Agencia
                && BoletoHibrido == other.BoletoHibrido
                && Carteira == other.Carteira
                && Cnpj == other.Cnpj
                && CodBanco == other.CodBanco
                && CodigoEmpresa == other.CodigoEmpresa
                && Conta == other.Conta
                && DescBanco == other.DescBanco
                && DescConta == other.DescConta
                && DescPadraoCobranca == other.DescPadraoCobranca
                && DescricaoEmpresa == other.DescricaoEmpresa
                && DescTipoCobranca == other.DescTipoCobranca
                && ImprimirBoleto == other.ImprimirBoleto
                && IntermediarioDigital == other.IntermediarioDigital
                && NumPadraoCobranca == other.NumPadraoCobranca
                && Status == other.Status
                && TipoCobranca == other.TipoCobranca
                && UsaPix == other.UsaPix;
        }

        /// <summary>
        /// Every property is mutable and hashed. Changing one after the instance is stored in a
        /// hash set, or used as a dictionary key, leaves it in a bucket that no longer matches its
        /// hash.
        /// </summary>
        public override int GetHashCode()
        {
            // Fields are listed alphabetically. When a property is added to the class, it must
            // also be hashed here and compared in Equals, or it will play no part in equality.
            var hash = HashCode.Start;
            hash = hash.Hash(Agencia);
            hash = hash.Hash(BoletoHibrido);
            hash = hash.Hash(Carteira);
            hash = hash.Hash(Cnpj);
            hash = hash.Hash(CodBanco);
            hash = hash.Hash(CodigoEmpresa);
            hash = hash.Hash(Conta);
            hash = hash.Hash(DescBanco);
            hash = hash.Hash(DescConta);
            hash = hash.Hash(DescPadraoCobranca);
            hash = hash.Hash(DescricaoEmpresa);
            hash = hash.Hash(DescTipoCobranca);
            hash = hash.Hash(ImprimirBoleto);
            hash = hash.Hash(IntermediarioDigital);
            hash = hash.Hash(NumPadraoCobranca);
            hash = hash.Hash(Status);
            hash = hash.Hash(TipoCobranca);
            hash = hash.Hash(UsaPix);
            return (int)hash;
        }
        #endregion
    }
}
