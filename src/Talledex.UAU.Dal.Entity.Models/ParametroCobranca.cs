/*
 * Represents one ParametroCobranca row with value equality; the row is mostly strings and integer
 * flags, plus twelve numbered Config strings. Equals(object) casts to IParametroCobranca and
 * passes the result to the typed Equals, which checks the properties sorted by name. GetHashCode
 * hashes them in that same sorted order. No property carries a key attribute, so equality rests on
 * the whole record rather than on an identifier.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("ParametroCobranca")]
    [DataContract]
    public class ParametroCobranca : IEquatable<IParametroCobranca>,
                                     IParametroCobranca
    {   
        /// <summary>
        /// Empresa_pcb and Num_pcb are plain ints without [Key] or [ExplicitKey], unlike the key
        /// members of the other models here.
        /// </summary>
        public int Empresa_pcb { get; set; }

		public int Num_pcb { get; set; }

		/// <summary>
		/// Anexos_pcb is a string, whereas MapaProjeto holds its Anexos member as a byte. Here it
		/// is compared ordinally and case-sensitively.
		/// </summary>
		public string Anexos_pcb { get; set; }

		public string Descr_pcb { get; set; }

		public int NumeroBanco_pcb { get; set; }

		public string ContaBanco_pcb { get; set; }

		public int AtInat_pcb { get; set; }

		public int BancoCbc_pcb { get; set; }

		public int TipoCobrancaCbc_pcb { get; set; }

		public string CarteiraCbc_pcb { get; set; }

		public string UsrCad_pcb { get; set; }

		/// <summary>
		/// DataCad_pcb is DateTime.MinValue until it is set. Equals compares it by ticks, so two
		/// stamps one tick apart make the records unequal.
		/// </summary>
		public DateTime DataCad_pcb { get; set; }

		public int CobCompartilhada_pcb { get; set; }

		/// <summary>
		/// Config01_pcb to Config12_pcb are twelve separate strings. Config09_pcb to Config12_pcb
		/// are declared after the remessa members, but Equals and GetHashCode list all twelve
		/// together.
		/// </summary>
		public string Config01_pcb { get; set; }

		public string Config02_pcb { get; set; }

		public string Config03_pcb { get; set; }

		public string Config04_pcb { get; set; }

		public string Config05_pcb { get; set; }

		public string Config06_pcb { get; set; }

		public string Config07_pcb { get; set; }

		public string Config08_pcb { get; set; }

		public int GeraArqAux_pcb { get; set; }

		public int ImprimirBoleto_pcb { get; set; }

		public int NumMensMbl_pcb { get; set; }

		public int NumMensImpMbl_pcb { get; set; }

		public int EmpAlterRemessa_pcb { get; set; }

		public string CedenteRemessa_pcb { get; set; }

		public string Config09_pcb { get; set; }

		public string Config10_pcb { get; set; }

		public string Config11_pcb { get; set; }

		public string Config12_pcb { get; set; }

		public int UsarIntermediarioDigital_pcb { get; set; }

		/// <summary>
		/// BoletoHibrido_pcb is declared last but compared fourth, because the Equals and
		/// GetHashCode lists are sorted by name rather than by declaration order.
		/// </summary>
		public string BoletoHibrido_pcb { get; set; }

        public override bool Equals(object obj)
        {
            // Returns false when obj is null or does not implement IParametroCobranca, because the
            // cast then gives null.
            return Equals(obj as IParametroCobranca);
        }

        /// <summary>
        /// Records are equal when the 33 fields hashed in GetHashCode all match.
        /// </summary>
        public bool Equals(IParametroCobranca other)
        {
            if (other is null)
                return false;

            // Strings are compared ordinally and case-sensitively, so a Descr_pcb of "Boleto"
            // against "boleto" fails, and a null string equals only another null.
            return Anexos_pcb == other.Anexos_pcb
                && AtInat_pcb == other.AtInat_pcb
                && BancoCbc_pcb == other.BancoCbc_pcb
                && BoletoHibrido_pcb == other.BoletoHibrido_pcb
                && CarteiraCbc_pcb == other.CarteiraCbc_pcb
                && CedenteRemessa_pcb == other.CedenteRemessa_pcb
                && CobCompartilhada_pcb == other.CobCompartilhada_pcb
                && Config01_pcb == other.Config01_pcb
                && Config02_pcb == other.Config02_pcb
                && Config03_pcb == other.Config03_pcb
                && Config04_pcb == other.Config04_pcb
                && Config05_pcb == other.Config05_pcb
                && Config06_pcb == other.Config06_pcb
                && Config07_pcb == other.Config07_pcb
                && Config08_pcb == other.Config08_pcb
                && Config09_pcb == other.Config09_pcb
                && Config10_pcb == other.Config10_pcb
                && Config11_pcb == other.Config11_pcb
                && Config12_pcb == other.Config12_pcb
                && ContaBanco_pcb == other.ContaBanco_pcb
                && DataCad_pcb == other.DataCad_pcb
                && Descr_pcb == other.Descr_pcb
                && EmpAlterRemessa_pcb == other.EmpAlterRemessa_pcb
                && Empresa_pcb == other.Empresa_pcb
                && GeraArqAux_pcb == other.GeraArqAux_pcb
                && ImprimirBoleto_pcb == other.ImprimirBoleto_pcb
                && NumeroBanco_pcb == other.NumeroBanco_pcb
                && NumMensImpMbl_pcb == other.NumMensImpMbl_pcb
                && NumMensMbl_pcb == other.NumMensMbl_pcb
                && Num_pcb == other.Num_pcb
                && TipoCobrancaCbc_pcb == other.TipoCobrancaCbc_pcb
                && UsarIntermediarioDigital_pcb == other.UsarIntermediarioDigital_pcb
                && UsrCad_pcb == other.UsrCad_pcb;
        }

        public override int GetHashCode()
        {
            // Uses the same order as Equals. A new property must be added to both lists, or
            // records that differ only in it will still compare equal.
            return HashCode.Start
                .Hash(Anexos_pcb)
                .Hash(AtInat_pcb)
                .Hash(BancoCbc_pcb)
                .Hash(BoletoHibrido_pcb)
                .Hash(CarteiraCbc_pcb)
                .Hash(CedenteRemessa_pcb)
                .Hash(CobCompartilhada_pcb)
                .Hash(Config01_pcb)
                .Hash(Config02_pcb)
                .Hash(Config03_pcb)
                .Hash(Config04_pcb)
                .Hash(Config05_pcb)
                .Hash(Config06_pcb)
                .Hash(Config07_pcb)
                .Hash(Config08_pcb)
                .Hash(Config09_pcb)
                .Hash(Config10_pcb)
                .Hash(Config11_pcb)
                .Hash(Config12_pcb)
                .Hash(ContaBanco_pcb)
                .Hash(DataCad_pcb)
                .Hash(Descr_pcb)
                .Hash(EmpAlterRemessa_pcb)
                .Hash(Empresa_pcb)
                .Hash(GeraArqAux_pcb)
                .Hash(ImprimirBoleto_pcb)
                .Hash(NumeroBanco_pcb)
                .Hash(NumMensImpMbl_pcb)
                .Hash(NumMensMbl_pcb)
                .Hash(Num_pcb)
                .Hash(TipoCobrancaCbc_pcb)
                .Hash(UsarIntermediarioDigital_pcb)
                .Hash(UsrCad_pcb);
        }
    }
}
