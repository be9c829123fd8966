using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Unlike its siblings this type has no Table or DataContract attributes, so column mapping and
    /// serialization rely on property names alone. Equality still covers every property.
    /// </summary>
    public class VendaDistrato : IEquatable<IVendaDistrato>, IVendaDistrato
    {
        public int Empresa_vdd { get; set; }

        public string Obra_vdd { get; set; }

        public int NumVend_vdd { get; set; }

        public int NumVhist_vdd { get; set; }

        public DateTime DataCalculo_vdd { get; set; }

        public DateTime DataCad_vdd { get; set; }

        public string UsrCad_vdd { get; set; }

        public DateTime? DataAprov_vdd { get; set; }

        public string UsrAprov_vdd { get; set; }

        public byte StatusAprov_vdd { get; set; }

        public int? EmpresaProc_vdd { get; set; }

        public string ObraProc_vdd { get; set; }

        public int? NumProc_vdd { get; set; }

        public byte CorrigirProd_vdd { get; set; }

        public byte ComPlanoIdxProd_vdd { get; set; }

        public string CodIdxProd_vdd { get; set; }

        public byte GrupoIdxProd_vdd { get; set; }

        public byte CorrigirParc_vdd { get; set; }

        public byte ComPlanoIdxParc_vdd { get; set; }

        public string CodIdxParc_vdd { get; set; }

        public byte CorrigirCustaSeg_vdd { get; set; }

        public byte DevPorcMin_vdd { get; set; }

        public double PorcMinRec_vdd { get; set; }

        public byte AbaterCustaSeg_vdd { get; set; }

        public byte AbaterDesc_vdd { get; set; }

        public byte NumParcDev_vdd { get; set; }

        public double ValTotDistrato_vdd { get; set; }

        public double ValCessao_vdd { get; set; }

        public byte? Anexos_vdd { get; set; }

        public DateTime? DataVenc_vdd { get; set; }

        public int? FrequenciaDia_vdd { get; set; }

        public bool? GerarProcPgto_vdd { get; set; }

        public byte? TipoDistrato_vdd { get; set; }

        public DateTime? DataAssinatura_vdd { get; set; }

        public string CategDistrato_vdd { get; set; }

        public bool? PermitirGerarProcDistNaoAprov_vdd { get; set; }

        public int? EmpresaBanco_vdd { get; set; }

        public int? NumeroBanco_vdd { get; set; }

        public string ContaBanco_vdd { get; set; }

        public int Num_vdd { get; set; }

        public byte TipoAditivo_vdd { get; set; }

        /// <summary>
        /// Null returns false rather than throwing. Any non-null value is cast to IDataBase, so an
        /// IVendaDistrato that lacks that interface throws InvalidCastException.
        /// </summary>
        public bool Equals(IVendaDistrato other)
        {
            if (object.ReferenceEquals(other, null))
            {
                return false;
            }

            return GetHashCode() == ((IDataBase)other).GetHashCode();
        }

        /// <summary>
        /// Objects of other types are turned into null by the as-cast and compare unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendaDistrato);

        /// <summary>
        /// All forty-one properties take part, including dates and doubles. Two records that differ
        /// only in a timestamp tick, or in a double's last bit, hash differently and so are not
        /// equal.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = Helpers.Estruturas.HashCode.Start;
            hashCode = hashCode.Hash(Empresa_vdd);
            hashCode = hashCode.Hash(Obra_vdd);
            hashCode = hashCode.Hash(NumVend_vdd);
            hashCode = hashCode.Hash(NumVhist_vdd);
            hashCode = hashCode.Hash(DataCalculo_vdd);
            hashCode = hashCode.Hash(DataCad_vdd);
            hashCode = hashCode.Hash(UsrCad_vdd);
            hashCode = hashCode.Hash(DataAprov_vdd);
            hashCode = hashCode.Hash(UsrAprov_vdd);
            hashCode = hashCode.Hash(StatusAprov_vdd);
            hashCode = hashCode.Hash(EmpresaProc_vdd);
            hashCode = hashCode.Hash(ObraProc_vdd);
            hashCode = hashCode.Hash(NumProc_vdd);
            hashCode = hashCode.Hash(CorrigirProd_vdd);
            hashCode = hashCode.Hash(ComPlanoIdxProd_vdd);
            hashCode = hashCode.Hash(CodIdxProd_vdd);
            hashCode = hashCode.Hash(GrupoIdxProd_vdd);
            hashCode = hashCode.Hash(CorrigirParc_vdd);
            hashCode = hashCode.Hash(ComPlanoIdxParc_vdd);
            hashCode = hashCode.Hash(CodIdxParc_vdd);
            hashCode = hashCode.Hash(CorrigirCustaSeg_vdd);
            hashCode = hashCode.Hash(DevPorcMin_vdd);
            // Doubles are hashed as stored, so rounding differences in percentages make otherwise
            // identical records unequal.
            hashCode = hashCode.Hash(PorcMinRec_vdd);
            hashCode = hashCode.Hash(AbaterCustaSeg_vdd);
            hashCode = hashCode.Hash(AbaterDesc_vdd);
            hashCode = hashCode.Hash(NumParcDev_vdd);
            hashCode = hashCode.Hash(ValTotDistrato_vdd);
            hashCode = hashCode.Hash(ValCessao_vdd);
            // Nullable members are hashed directly. A null and a set value must hash differently
            // for equality to tell them apart.
            hashCode = hashCode.Hash(Anexos_vdd);
            hashCode = hashCode.Hash(DataVenc_vdd);
            hashCode = hashCode.Hash(FrequenciaDia_vdd);
            hashCode = hashCode.Hash(GerarProcPgto_vdd);
            hashCode = hashCode.Hash(TipoDistrato_vdd);
            hashCode = hashCode.Hash(DataAssinatura_vdd);
            hashCode = hashCode.Hash(CategDistrato_vdd);
            hashCode = hashCode.Hash(PermitirGerarProcDistNaoAprov_vdd);
            hashCode = hashCode.Hash(EmpresaBanco_vdd);
            hashCode = hashCode.Hash(NumeroBanco_vdd);
            hashCode = hashCode.Hash(ContaBanco_vdd);
            hashCode = hashCode.Hash(Num_vdd);
            // Add new properties before this return, or they will be left out of equality.
            hashCode = hashCode.Hash(TipoAditivo_vdd);

            return hashCode;
        }
    }
}
