/*
 * Holds one unit row for the RegistroRecebiveisUnidade table and gives it value semantics.
 * Equals(object) passes its argument on as an IUnidadeDto to the typed Equals. The typed Equals
 * compares all 21 properties directly when the other object is a UnidadeDto. GetHashCode chains
 * the same 21 properties in declaration order through the HashCode helper. Equal units therefore
 * produce equal hashes.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Maps to the RegistroRecebiveisUnidade table. As with the registry DTO above, no property is
    /// marked [DataMember], so the data contract exposes no fields.
    /// </summary>
    [Table("RegistroRecebiveisUnidade")]
    [DataContract]
    public class UnidadeDto : IUnidadeDto
    {
        /// <summary>
        /// Each property from here down is both compared in Equals and hashed in GetHashCode. A new
        /// property has to go into both. If a property is hashed but not compared, two units that
        /// Equals reports as equal could still hash differently.
        /// </summary>
        public string ReferenciaExternaProjeto { get; set; }

        public string IdentificadorQuadraTorre { get; set; }

        public string IdentificadorUnidade { get; set; }

        public int TipoImovel { get; set; }

        public string TipoOperacao { get; set; }

        public int FracaoIdealTipo { get; set; }

        public decimal FracaoIdeal { get; set; }

        public decimal MetragemTotal { get; set; }

        public decimal MetragemUtil { get; set; }

        public int Pavimento { get; set; }

        public int QuantidadeGaragensPrivativas { get; set; }

        public decimal PrecoM2 { get; set; }

        /// <summary>
        /// Non-nullable, so an unset date stays DateTime.MinValue and matches another unset date in
        /// Equals.
        /// </summary>
        public DateTime DataTabela { get; set; }

        public string IdentificacaoOnus { get; set; }

        public string StatusUnidade { get; set; }

        public string ClassificacaoDirecionamentoUnidade { get; set; }

        public string IdSpe { get; set; }

        public int IdUnidade { get; set; }

        public int IdEmpresa { get; set; }

        public int IdProduto { get; set; }

        public int QuantidadeDormitorios { get; set; }


        /// <summary>
        /// Any object that is not an IUnidadeDto compares as unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IUnidadeDto);

        /// <summary>
        /// Two units are equal when every field matches; other implementations are compared
        /// through their hash values.
        /// </summary>
        public bool Equals(IUnidadeDto other)
        {
            // A null argument gives false, and Equals(object) also gets false whenever its
            // argument is not an IUnidadeDto, because the "as" cast then yields null.
            if (other == null) return false;
            // Only another UnidadeDto reaches the field-by-field comparison below.
            var o = other as UnidadeDto;
            // The result rests on whatever the other implementation's GetHashCode computes. It
            // matches field equality only if that implementation hashes the same fields in the
            // same order.
            if (o == null) return this.GetHashCode() == other.GetHashCode();
            // String == is ordinal and case-sensitive, and two nulls match. Decimal == compares
            // numeric value, so 2.5 equals 2.50. DateTime == compares ticks only and ignores Kind.
            return ReferenciaExternaProjeto == o.ReferenciaExternaProjeto
                && IdentificadorQuadraTorre == o.IdentificadorQuadraTorre
                && IdentificadorUnidade == o.IdentificadorUnidade
                && TipoImovel == o.TipoImovel
                && TipoOperacao == o.TipoOperacao
                && FracaoIdealTipo == o.FracaoIdealTipo
                && FracaoIdeal == o.FracaoIdeal
                && MetragemTotal == o.MetragemTotal
                && MetragemUtil == o.MetragemUtil
                && Pavimento == o.Pavimento
                && QuantidadeGaragensPrivativas == o.QuantidadeGaragensPrivativas
                && PrecoM2 == o.PrecoM2
                && DataTabela == o.DataTabela
                && IdentificacaoOnus == o.IdentificacaoOnus
                && StatusUnidade == o.StatusUnidade
                && ClassificacaoDirecionamentoUnidade == o.ClassificacaoDirecionamentoUnidade
                && IdSpe == o.IdSpe
                && IdUnidade == o.IdUnidade
                && IdEmpresa == o.IdEmpresa
                && IdProduto == o.IdProduto
                && QuantidadeDormitorios == o.QuantidadeDormitorios;
        }

        /// <summary>
        /// TipoOperacao, FracaoIdealTipo and QuantidadeDormitorios are included in the hash. Decimal hashing
        /// ignores trailing zeros, so 10.0 and 10.00 hash the same.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
                                            .Hash(ReferenciaExternaProjeto)
                                            .Hash(IdentificadorQuadraTorre)
                                            .Hash(IdentificadorUnidade)
                                            .Hash(TipoImovel)
                                            .Hash(TipoOperacao)
                                            .Hash(FracaoIdealTipo)
                                            .Hash(FracaoIdeal)
                                            .Hash(MetragemTotal)
                                            .Hash(MetragemUtil)
                                            .Hash(Pavimento)
                                            .Hash(QuantidadeGaragensPrivativas)
                                            .Hash(PrecoM2)
                                            .Hash(DataTabela)
                                            .Hash(IdentificacaoOnus)
                                            .Hash(StatusUnidade)
                                            .Hash(ClassificacaoDirecionamentoUnidade)
                                            .Hash(IdSpe)
                                            .Hash(IdUnidade)
                                            .Hash(IdEmpresa)
                                            .Hash(IdProduto)
                                            .Hash(QuantidadeDormitorios);

        /// <summary>
        /// Returns the runtime type, so a subclass reached through IDataBase reports its own type,
        /// not UnidadeDto.
        /// </summary>
        Type IDataBase.GetType() => this.GetType();
       
    }
}
