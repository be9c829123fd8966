/*
 * Maps one row of the VendaCarteiraFIDC table to sixteen settable properties and gives it value
 * equality over all of them. It carries only Table and Key attributes, with no DataContract or
 * DataMember ones. Equals(object) casts with as and forwards to Equals(IVendaCarteiraFIDC), which
 * returns false for null and otherwise compares each column; GetHashCode folds the same columns in
 * the same order.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Helpers.Estruturas;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendaCarteiraFIDC")]
    public class VendaCarteiraFIDC : IVendaCarteiraFIDC
    {
        /// <summary>
        /// Id_vcf is the only Key property, but equality also covers the fifteen other columns, so
        /// two loads with the same Id_vcf differ once any column changes.
        /// </summary>
        [Key]
        public System.Int32 Id_vcf { get; set; }
        public System.Int32 Idvc_vcf { get; set; }
        public System.String CodOriginador_vcf { get; set; }
        public System.String DescOriginador_vcf { get; set; }
        public System.String InstCustodiante_vcf { get; set; }
        public System.String NomeCustodiante_vcf { get; set; }
        public System.Double TaxaSpread_vcf { get; set; }
        public System.Int16 CaracteristicasEsp_vcf { get; set; }
        public System.Int16 ModalidadeOp_vcf { get; set; }
        public System.Int16 ModalidadeOpSub_vcf { get; set; }
        public System.Int16 NaturezaOp_vcf { get; set; }
        public System.Int16 OrigemRecurso_vcf { get; set; }
        public System.Int16 OrigemRecursoSub_vcf { get; set; }
        public System.String ClasseRisco_vcf { get; set; }
        public System.Int16 TipoJuros_vcf { get; set; }
        public System.Double PercentualJuros_vcf { get; set; }

        /// <summary>
        /// Hashes all sixteen columns in declaration order, starting with the key. Equals compares
        /// the same sixteen columns.
        /// </summary>
        public override int GetHashCode()
        {
            // Reordering or dropping a line here without the matching change in Equals must be
            // avoided, because equal records have to produce equal hashes.
            var hash = HashCode.Start;
            hash = hash.Hash(this.Id_vcf);
            hash = hash.Hash(this.Idvc_vcf);
            hash = hash.Hash(this.CodOriginador_vcf);
            hash = hash.Hash(this.DescOriginador_vcf);
            hash = hash.Hash(this.InstCustodiante_vcf);
            hash = hash.Hash(this.NomeCustodiante_vcf);
            hash = hash.Hash(this.TaxaSpread_vcf);
            hash = hash.Hash(this.CaracteristicasEsp_vcf);
            hash = hash.Hash(this.ModalidadeOp_vcf);
            hash = hash.Hash(this.ModalidadeOpSub_vcf);
            hash = hash.Hash(this.NaturezaOp_vcf);
            hash = hash.Hash(this.OrigemRecurso_vcf);
            hash = hash.Hash(this.OrigemRecursoSub_vcf);
            hash = hash.Hash(this.ClasseRisco_vcf);
            hash = hash.Hash(this.TipoJuros_vcf);
            hash = hash.Hash(this.PercentualJuros_vcf);
            return hash;
        }

        /// <summary>
        /// A null argument, or an object that is not an IVendaCarteiraFIDC, becomes null through as
        /// and so compares unequal.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IVendaCarteiraFIDC);
        }
        public bool Equals(IVendaCarteiraFIDC other)
        {
            // Null is rejected first. Two records are equal when all sixteen hashed columns
            // match; the Double columns are compared with Equals, as the hash treats them.
            if (other == null) return false;

            // Double.Equals treats NaN as equal to NaN, where == does not: with TaxaSpread_vcf set
            // to double.NaN, == would make a record unequal even to itself, while Equals keeps
            // such records equal.
            return this.Id_vcf == other.Id_vcf
                && this.Idvc_vcf == other.Idvc_vcf
                && this.CodOriginador_vcf == other.CodOriginador_vcf
                && this.DescOriginador_vcf == other.DescOriginador_vcf
                && this.InstCustodiante_vcf == other.InstCustodiante_vcf
                && this.NomeCustodiante_vcf == other.NomeCustodiante_vcf
                && this.TaxaSpread_vcf.Equals(other.TaxaSpread_vcf)
                && this.CaracteristicasEsp_vcf == other.CaracteristicasEsp_vcf
                && this.ModalidadeOp_vcf == other.ModalidadeOp_vcf
                && this.ModalidadeOpSub_vcf == other.ModalidadeOpSub_vcf
                && this.NaturezaOp_vcf == other.NaturezaOp_vcf
                && this.OrigemRecurso_vcf == other.OrigemRecurso_vcf
                && this.OrigemRecursoSub_vcf == other.OrigemRecursoSub_vcf
                && this.ClasseRisco_vcf == other.ClasseRisco_vcf
                && this.TipoJuros_vcf == other.TipoJuros_vcf
                && this.PercentualJuros_vcf.Equals(other.PercentualJuros_vcf);
        }
    }
}
