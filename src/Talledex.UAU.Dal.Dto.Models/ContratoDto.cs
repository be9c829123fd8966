/*
 * Holds one receivables contract record, mapped by a Dapper table attribute, and defines value
 * equality over all of its properties. Equals(object) funnels into Equals(IContratoDto), which
 * compares fields directly when the other object is a ContratoDto and otherwise compares hash
 * codes. GetHashCode folds the same properties, in declaration order, through the helper HashCode
 * struct, so both methods must list the same fields to stay consistent.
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
    /// Table name used by the Dapper mapping attribute for this receivables contract record.
    /// </summary>
    [Table("RegistroRecebiveisContrato")]
    [DataContract]
    public class ContratoDto : IContratoDto
    {
        /// <summary>
        /// The class is marked DataContract, but none of these properties is marked DataMember, so
        /// a data-contract serializer writes none of them.
        /// </summary>
        public String TipoOperacao { get; set; }
        public String ReferenciaExternaProjeto { get; set; }
        public String ReferenciaExternaContrato { get; set; }
        public String QuadraTorre { get; set; }
        public String Unidade { get; set; }
        /// <summary>
        /// Rates and amounts are decimal, so equal values hash alike without double rounding
        /// differences.
        /// </summary>
        public Decimal PorcentagemMoraMes { get; set; }
        public Decimal PorcentagemMulta { get; set; }
        /// <summary>
        /// Null when the contract has not been signed; the null is hashed alongside the other
        /// fields.
        /// </summary>
        public DateTime? DataAssinatura { get; set; }
        public String TipoContrato { get; set; }
        public Decimal Valor { get; set; }
        public String MetodoAmortizacao { get; set; }
        public String IndicePrecosPreObra { get; set; }
        public String IndicePrecosPosObra { get; set; }
        public Decimal Juros { get; set; }
        public String AplicacaoJuros { get; set; }
        public String ContratoSubstituidoPelaAtualizacao { get; set; }
        public Decimal ValorDevolver { get; set; }
        public String StatusContrato { get; set; }
        public String JaRenegociado { get; set; }
        public String GravameOnus { get; set; }
        public String DomicilioBancario { get; set; }
        public String BloqueioFaturamentoContrato { get; set; }
        /// <summary>
        /// Id of the special-purpose entity the contract belongs to.
        /// </summary>
        public String idSpe { get; set; }
        public Int32 Empresa { get; set; }
        public String Obra { get; set; }
        public Int32 Venda { get; set; }
        public Decimal PrecoM2 { get; set; }

        #region IEqualityComparer
        public override bool Equals(object obj)
        {
            // A null, or an object that does not implement IContratoDto, casts to null and so
            // returns false through the null check in the overload.
            return Equals(obj as IContratoDto);
        }

        /// <summary>
        /// Equality is decided by comparing every field hashed below.
        /// </summary>
        public bool Equals(IContratoDto other)
        {
            // Returning false here keeps a.Equals(null) false for every instance.
            if (other == null)
            {
                return false;
            }

            // Only a concrete ContratoDto gets the field-by-field comparison; any other
            // IContratoDto implementation takes the hash branch.
            var o = other as ContratoDto;
            if (o == null)
            {
                // For another implementation, equality rests on the two hash codes alone: if both
                // yield the same int, the records count as equal whatever their fields, and the
                // result depends on how that type computes its hash.
                return this.GetHashCode() == other.GetHashCode();
            }

            // String == here is ordinal and case-sensitive, and two null strings compare equal;
            // decimal == compares numeric value, so 1.0 and 1.00 match. DataAssinatura compares as
            // a nullable: two nulls are equal, while a null and a date are not.
            return TipoOperacao == o.TipoOperacao
                && ReferenciaExternaProjeto == o.ReferenciaExternaProjeto
                && ReferenciaExternaContrato == o.ReferenciaExternaContrato
                && QuadraTorre == o.QuadraTorre
                && Unidade == o.Unidade
                && PorcentagemMoraMes == o.PorcentagemMoraMes
                && PorcentagemMulta == o.PorcentagemMulta
                && DataAssinatura == o.DataAssinatura
                && TipoContrato == o.TipoContrato
                && Valor == o.Valor
                && MetodoAmortizacao == o.MetodoAmortizacao
                && IndicePrecosPreObra == o.IndicePrecosPreObra
                && IndicePrecosPosObra == o.IndicePrecosPosObra
                && Juros == o.Juros
                && AplicacaoJuros == o.AplicacaoJuros
                && ContratoSubstituidoPelaAtualizacao == o.ContratoSubstituidoPelaAtualizacao
                && ValorDevolver == o.ValorDevolver
                && StatusContrato == o.StatusContrato
                && JaRenegociado == o.JaRenegociado
                && GravameOnus == o.GravameOnus
                && DomicilioBancario == o.DomicilioBancario
                && BloqueioFaturamentoContrato == o.BloqueioFaturamentoContrato
                && idSpe == o.idSpe
                && Empresa == o.Empresa
                && Obra == o.Obra
                && Venda == o.Venda
                && PrecoM2 == o.PrecoM2;
        }

        /// <summary>
        /// Every property is folded in, so two records differing in any field compare unequal. A
        /// property added to the class must also be added here, or Equals will ignore it.
        /// </summary>
        public override int GetHashCode()
        {
            // Properties are folded in the order they are declared, starting from the helper's
            // seed value, and each step's result is stored back in hash before the next property
            // is added.
            var hash = HashCode.Start;
            hash = hash.Hash(TipoOperacao);
            hash = hash.Hash(ReferenciaExternaProjeto);
            hash = hash.Hash(ReferenciaExternaContrato);
            hash = hash.Hash(QuadraTorre);
            hash = hash.Hash(Unidade);
            hash = hash.Hash(PorcentagemMoraMes);
            hash = hash.Hash(PorcentagemMulta);
            hash = hash.Hash(DataAssinatura);
            hash = hash.Hash(TipoContrato);
            hash = hash.Hash(Valor);
            hash = hash.Hash(MetodoAmortizacao);
            hash = hash.Hash(IndicePrecosPreObra);
            hash = hash.Hash(IndicePrecosPosObra);
            hash = hash.Hash(Juros);
            hash = hash.Hash(AplicacaoJuros);
            hash = hash.Hash(ContratoSubstituidoPelaAtualizacao);
            hash = hash.Hash(ValorDevolver);
            hash = hash.Hash(StatusContrato);
            hash = hash.Hash(JaRenegociado);
            hash = hash.Hash(GravameOnus);
            hash = hash.Hash(DomicilioBancario);
            hash = hash.Hash(BloqueioFaturamentoContrato);
            hash = hash.Hash(idSpe);
            hash = hash.Hash(Empresa);
            hash = hash.Hash(Obra);
            hash = hash.Hash(Venda);
            hash = hash.Hash(PrecoM2);
            // The explicit cast turns the accumulated helper value into the int that hash-based
            // collections and the fallback in Equals compare.
            return (int)hash;
        }
        #endregion

    }

}
