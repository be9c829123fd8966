/*
 * Holds one row of the VendasRecebidas table as a plain property bag that the data layer maps
 * through the Table attribute and that DataContract serializers read through the DataMember names.
 * Nothing here validates or converts values; the class only stores them and defines equality.
 * Equals(object) routes to Equals(IVendasRecebidas), which first compares GetHashCode results and
 * then, only when the other object is a VendasRecebidas, compares every public property through a
 * reflection array built once per type. GetHashCode feeds the property values one by one into the
 * chained Hash calls of the HashCode helper, so both equality steps depend on column values rather
 * than on object identity.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The table name given here names the database table for this class; keep it in step with the
    /// table if either is renamed.
    /// </summary>
    [Table("VendasRecebidas")]
    [DataContract]
    public class VendasRecebidas : IEquatable<IVendasRecebidas>, IVendasRecebidas
    {
        /// <summary>
        /// Each DataMember repeats its property name as Name, which fixes the serialized key so
        /// that renaming a property does not change the serialized form; the mixed endings such as
        /// _vrec, _VRec and _Vrec must be kept exactly as written.
        /// </summary>
        [DataMember(Name = "Empresa_vrec")]
        public short Empresa_vrec { get; set; }
        [DataMember(Name = "Num_VRec")]
        public int Num_VRec { get; set; }
        [DataMember(Name = "Obra_VRec")]
        public string Obra_VRec { get; set; }
        [DataMember(Name = "Contrato_VRec")]
        public int? Contrato_VRec { get; set; }
        [DataMember(Name = "Vendedor_VRec")]
        public int? Vendedor_VRec { get; set; }
        [DataMember(Name = "Cliente_VRec")]
        public int? Cliente_VRec { get; set; }
        [DataMember(Name = "ValorTot_VRec")]
        public decimal? ValorTot_VRec { get; set; }

        [DataMember(Name = "Juros_VRec")]
        public decimal? Juros_VRec { get; set; }
        [DataMember(Name = "Multa_VRec")]
        public decimal? Multa_VRec { get; set; }
        [DataMember(Name = "Desconto_VRec")]
        public decimal? Desconto_VRec { get; set; }
        [DataMember(Name = "User_VRec")]
        public string User_VRec { get; set; }
        [DataMember(Name = "IntExt_VRec")]
        public string IntExt_VRec { get; set; }
        [DataMember(Name = "Data_VRec")]
        public DateTime? Data_VRec { get; set; }
        [DataMember(Name = "Status_VRec")]
        public int? Status_VRec { get; set; }
        [DataMember(Name = "UserStatus_VRec")]
        public string UserStatus_VRec { get; set; }
        [DataMember(Name = "Acrescimo_VRec")]
        public decimal? Acrescimo_VRec { get; set; }
        [DataMember(Name = "PlanoIndexador_VRec")]
        public int? PlanoIndexador_VRec { get; set; }
        [DataMember(Name = "JurContrato_VRec")]
        public int? JurContrato_VRec { get; set; }
        [DataMember(Name = "Adiantamento_VRec")]
        public int? Adiantamento_VRec { get; set; }
        [DataMember(Name = "StatusEscritura_VRec")]
        public string StatusEscritura_VRec { get; set; }
        [DataMember(Name = "StatusCobranca_VRec")]
        public string StatusCobranca_VRec { get; set; }
        [DataMember(Name = "VlrCorretagem_VRec")]
        public decimal? VlrCorretagem_VRec { get; set; }
        [DataMember(Name = "VlrLiberarCorretor_VRec")]
        public decimal? VlrLiberarCorretor_VRec { get; set; }
        [DataMember(Name = "ReajusteAnual_VRec")]
        public int? ReajusteAnual_VRec { get; set; }
        [DataMember(Name = "GerarResiduo_VRec")]
        public int? GerarResiduo_VRec { get; set; }
        /// <summary>
        /// Several properties from here on are non-nullable value types, so an unset one reads as 0
        /// and cannot represent an absent value; that 0 then takes part in Equals and GetHashCode
        /// like any other number.
        /// </summary>
        [DataMember(Name = "CarenciaAtraso_VRec")]
        public int CarenciaAtraso_VRec { get; set; }
        [DataMember(Name = "RetroagirIdx_VRec")]
        public int RetroagirIdx_VRec { get; set; }
        [DataMember(Name = "DataBaseResiduo_Vrec")]
        public DateTime? DataBaseResiduo_Vrec { get; set; }
        [DataMember(Name = "CorrecaoAtr_VRec")]
        public int CorrecaoAtr_VRec { get; set; }
        [DataMember(Name = "CorrecaoProRata_VRec")]
        public int CorrecaoProRata_VRec { get; set; }
        [DataMember(Name = "Anexos_Vrec")]
        public int? Anexos_Vrec { get; set; }
        [DataMember(Name = "DataCessao_Vrec")]
        public DateTime? DataCessao_Vrec { get; set; }
        [DataMember(Name = "DataCancel_Vrec")]
        public DateTime? DataCancel_Vrec { get; set; }
        [DataMember(Name = "CodDvg_Vrec")]
        public int? CodDvg_Vrec { get; set; }
        [DataMember(Name = "NumFin_Vrec")]
        public int? NumFin_Vrec { get; set; }
        [DataMember(Name = "AniversarioContr_Vrec")]
        public int AniversarioContr_Vrec { get; set; }
        [DataMember(Name = "CobrarTaxaBol_Vrec")]
        public int CobrarTaxaBol_Vrec { get; set; }
        /// <summary>
        /// Being a non-nullable DateTime, this holds DateTime.MinValue on an object created without
        /// setting it.
        /// </summary>
        [DataMember(Name = "DataCad_Vrec")]
        public DateTime DataCad_Vrec { get; set; }
        [DataMember(Name = "AlmoxCentral_Vrec")]
        public int AlmoxCentral_Vrec { get; set; }
        [DataMember(Name = "ObraFiscal_Vrec")]
        public string ObraFiscal_Vrec { get; set; }
        [DataMember(Name = "TipoVenda_VRec")]
        public int TipoVenda_VRec { get; set; }
        [DataMember(Name = "DiaRepasse_VRec")]
        public int DiaRepasse_VRec { get; set; }
        [DataMember(Name = "ValProvisaoCurto_Vrec")]
        public decimal ValProvisaoCurto_Vrec { get; set; }
        [DataMember(Name = "ValProvisaoLongo_VRec")]
        public decimal ValProvisaoLongo_VRec { get; set; }
        [DataMember(Name = "CapProvisaoCurto_Vrec")]
        public string CapProvisaoCurto_Vrec { get; set; }
        [DataMember(Name = "CapProvisaoLongo_Vrec")]
        public string CapProvisaoLongo_Vrec { get; set; }
        [DataMember(Name = "CarenciaAtrasoCorrecao_Vrec")]
        public int CarenciaAtrasoCorrecao_Vrec { get; set; }
        [DataMember(Name = "AntecipaCorrecao_Vrec")]
        public int AntecipaCorrecao_Vrec { get; set; }
        [DataMember(Name = "CobrarJurosRecPosChave_Vrec")]
        public int CobrarJurosRecPosChave_Vrec { get; set; }
        [DataMember(Name = "DataIniContrato_Vrec")]
        public DateTime? DataIniContrato_Vrec { get; set; }
        [DataMember(Name = "DataFimContrato_Vrec")]
        public DateTime? DataFimContrato_Vrec { get; set; }
        [DataMember(Name = "TipoFianca_vrec")]
        public int TipoFianca_vrec { get; set; }
        [DataMember(Name = "Txt1Fianca_vrec")]
        public string Txt1Fianca_vrec { get; set; }
        [DataMember(Name = "Txt2Fianca_vrec")]
        public string Txt2Fianca_vrec { get; set; }
        [DataMember(Name = "Txt3Fianca_vrec")]
        public string Txt3Fianca_vrec { get; set; }
        [DataMember(Name = "DataFianca_vrec")]
        public DateTime? DataFianca_vrec { get; set; }
        [DataMember(Name = "ValFianca_vrec")]
        public decimal? ValFianca_vrec { get; set; }
        [DataMember(Name = "NomeSegIncendio_vrec")]
        public string NomeSegIncendio_vrec { get; set; }
        [DataMember(Name = "ApoliceSegIncendio_vrec")]
        public string ApoliceSegIncendio_vrec { get; set; }
        [DataMember(Name = "ValSegIncendio_vrec")]
        public decimal? ValSegIncendio_vrec { get; set; }
        [DataMember(Name = "DataVencSegIncendio_vrec")]
        public DateTime? DataVencSegIncendio_vrec { get; set; }
        /// <summary>
        /// The byte properties here and below hold values from 0 to 255 and default to 0 when not
        /// set.
        /// </summary>
        [DataMember(Name = "MultaFracionada_Vrec")]
        public byte MultaFracionada_Vrec { get; set; }
        [DataMember(Name = "AntecipaJurosLinear_vrec")]
        public byte AntecipaJurosLinear_vrec { get; set; }
        [DataMember(Name = "ValDescontoImposto_vrec")]
        public decimal ValDescontoImposto_vrec { get; set; }
        [DataMember(Name = "PeriodoMesReajuste_vrec")]
        public int? PeriodoMesReajuste_vrec { get; set; }
        [DataMember(Name = "HistLanc_vrec")]
        public string HistLanc_vrec { get; set; }
        [DataMember(Name = "HistLancRec_vrec")]
        public string HistLancRec_vrec { get; set; }
        [DataMember(Name = "HistLancJurosCorrecao_vrec")]
        public string HistLancJurosCorrecao_vrec { get; set; }
        [DataMember(Name = "ZerarCorrecaoNegativa_vrec")]
        public byte ZerarCorrecaoNegativa_vrec { get; set; }
        [DataMember(Name = "JuroAtrasoMensal_vrec")]
        public byte JuroAtrasoMensal_vrec { get; set; }
        [DataMember(Name = "CorrecaoCrescente_VRec")]
        public byte CorrecaoCrescente_VRec { get; set; }
        [DataMember(Name = "SPEDPisCofins_vrec")]
        public byte SPEDPisCofins_vrec { get; set; }
        [DataMember(Name = "CorrecaoAtrasoPerson_vrec")]
        public byte CorrecaoAtrasoPerson_vrec { get; set; }

        [DataMember(Name = "ContratoCEF_vrec")]
        public string ContratoCEF_vrec { get; set; }
        [DataMember(Name = "Atividade_vrec")]
        public int Atividade_vrec { get; set; }
        [DataMember(Name = "ValProvisaoCurtoBaixa_vrec")]
        public decimal ValProvisaoCurtoBaixa_vrec { get; set; }
        [DataMember(Name = "ValProvisaoLongoBaixa_vrec")]
        public decimal ValProvisaoLongoBaixa_vrec { get; set; }
        [DataMember(Name = "ValProvisaoCurtoCessao_vrec")]
        public decimal ValProvisaoCurtoCessao_vrec { get; set; }
        [DataMember(Name = "ValProvisaoLongoCessao_vrec")]
        public decimal ValProvisaoLongoCessao_vrec { get; set; }
        [DataMember(Name = "CapProvisaoCurtoBaixa_vrec")]
        public string CapProvisaoCurtoBaixa_vrec { get; set; }
        [DataMember(Name = "CapProvisaoLongoBaixa_vrec")]
        public string CapProvisaoLongoBaixa_vrec { get; set; }
        [DataMember(Name = "HistLancBaixaProvisao_vrec")]
        public string HistLancBaixaProvisao_vrec { get; set; }
        [DataMember(Name = "Validador_vrec")]
        public decimal Validador_vrec { get; set; }
        [DataMember(Name = "JurosAnual_vrec")]
        public int JurosAnual_vrec { get; set; }
        [DataMember(Name = "PeriodoMesJuros_vrec")]
        public int PeriodoMesJuros_vrec { get; set; }
        [DataMember(Name = "ValPrestServico_vrec")]
        public decimal ValPrestServico_vrec { get; set; }
        [DataMember(Name = "AnteciparCorrecaoProxPer_vrec")]
        public byte AnteciparCorrecaoProxPer_vrec { get; set; }
        [DataMember(Name = "RET_vrec")]
        public byte RET_vrec { get; set; }
        [DataMember(Name = "NumRet_vrec")]
        public int? NumRet_vrec { get; set; }
        [DataMember(Name = "NumCsf_vrec")]
        public int? NumCsf_vrec { get; set; }
        /// <summary>
        /// Unlike the other byte properties this one is nullable, so null and 0 are different
        /// values: object.Equals(null, (byte)0) is false in the Equals loop.
        /// </summary>
        [DataMember(Name = "UtilizarDescUltimaParc_vrec")]
        public byte? UtilizarDescUltimaParc_vrec { get; set; }

        /// <summary>
        /// A null argument or an object that does not implement IVendasRecebidas becomes null
        /// through the as cast and so yields false; passing the same instance still runs the full
        /// comparison.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendasRecebidas);

        /// <summary>
        /// Read once: the property list of the class never changes at run time.
        /// </summary>
        private static readonly System.Reflection.PropertyInfo[] properties = typeof(VendasRecebidas).GetProperties();

        /// <summary>
        /// Two records count as equal when their GetHashCode results match and, when both are
        /// VendasRecebidas, every property value matches as well. Because every field
        /// below is hashed, equality depends on all columns, not on a key.
        /// </summary>
        public bool Equals(IVendasRecebidas other)
        {
            // Checked before any call on other, since the other.GetHashCode() call below would
            // otherwise throw on null.
            if (other == null) return false;

            // For a VendasRecebidas this recomputes the whole Hash chain, because GetHashCode
            // caches nothing, so each Equals call hashes both objects in full.
            var o = other.GetHashCode();

            // Differing hashes prove inequality without touching reflection; matching hashes are
            // only a filter, since two different records can share an int hash, which is why the
            // property loop follows.
            if (GetHashCode() != o) return false;

            // The as cast also succeeds for a class derived from VendasRecebidas; properties
            // declared only on the derived class are not in the cached array and so are not
            // compared.
            var v = other as VendasRecebidas;
            // An IVendasRecebidas of another type is accepted on a matching hash alone, because
            // the cached PropertyInfo objects belong to VendasRecebidas and reading them on an
            // unrelated type would throw rather than compare.
            if (v == null) return true;

            // object.Equals compares the boxed values by their own Equals, so strings compare by
            // content, 10.0m equals 10.00m, and two DateTime values with the same ticks are equal
            // even if their Kind differs; the loop returns at the first mismatch.
            foreach (var p in properties)
                if (!object.Equals(p.GetValue(this, null), p.GetValue(v, null))) return false;

            // Reached only when the hashes match and every property in the array holds equal
            // values on both sides, two nulls counting as equal.
            return true;
        }

        /// <summary>
        /// A property missing from this chain stops affecting the hash, so the pre-check in Equals
        /// can no longer tell records apart by it, and a property added to the class needs a Hash
        /// call here as well; the chain need not follow declaration order, as Obra_VRec before
        /// Num_VRec shows. All inputs are settable, so changing one while the object is a key in a
        /// hash-based collection leaves it under its old hash, where lookups no longer find it.
        /// </summary>
        public override int GetHashCode() =>
            HashCode.Start
                .Hash(Empresa_vrec)
                .Hash(Obra_VRec)
                .Hash(Num_VRec)
                .Hash(Contrato_VRec)
                .Hash(Vendedor_VRec)
                .Hash(Cliente_VRec)
                .Hash(ValorTot_VRec)
                .Hash(Juros_VRec)
                .Hash(Multa_VRec)
                .Hash(Desconto_VRec)
                .Hash(User_VRec)
                .Hash(IntExt_VRec)
                .Hash(Data_VRec)
                .Hash(Status_VRec)
                .Hash(UserStatus_VRec)
                .Hash(Acrescimo_VRec)
                .Hash(PlanoIndexador_VRec)
                .Hash(JurContrato_VRec)
                .Hash(Adiantamento_VRec)
                .Hash(StatusEscritura_VRec)
                .Hash(StatusCobranca_VRec)
                .Hash(VlrCorretagem_VRec)
                .Hash(VlrLiberarCorretor_VRec)
                .Hash(ReajusteAnual_VRec)
                .Hash(GerarResiduo_VRec)
                .Hash(CarenciaAtraso_VRec)
                .Hash(RetroagirIdx_VRec)
                .Hash(DataBaseResiduo_Vrec)
                .Hash(CorrecaoAtr_VRec)
                .Hash(CorrecaoProRata_VRec)
                .Hash(Anexos_Vrec)
                .Hash(DataCessao_Vrec)
                .Hash(DataCancel_Vrec)
                .Hash(CodDvg_Vrec)
                .Hash(NumFin_Vrec)
                .Hash(AniversarioContr_Vrec)
                .Hash(CobrarTaxaBol_Vrec)
                .Hash(DataCad_Vrec)
                .Hash(AlmoxCentral_Vrec)
                .Hash(ObraFiscal_Vrec)
                .Hash(TipoVenda_VRec)
                .Hash(DiaRepasse_VRec)
                .Hash(ValProvisaoCurto_Vrec)
                .Hash(ValProvisaoLongo_VRec)
                .Hash(CapProvisaoCurto_Vrec)
                .Hash(CapProvisaoLongo_Vrec)
                .Hash(CarenciaAtrasoCorrecao_Vrec)
                .Hash(AntecipaCorrecao_Vrec)
                .Hash(CobrarJurosRecPosChave_Vrec)
                .Hash(DataIniContrato_Vrec)
                .Hash(DataFimContrato_Vrec)
                .Hash(TipoFianca_vrec)
                .Hash(Txt1Fianca_vrec)
                .Hash(Txt2Fianca_vrec)
                .Hash(Txt3Fianca_vrec)
                .Hash(DataFianca_vrec)
                .Hash(ValFianca_vrec)
                .Hash(NomeSegIncendio_vrec)
                .Hash(ApoliceSegIncendio_vrec)
                .Hash(ValSegIncendio_vrec)
                .Hash(DataVencSegIncendio_vrec)
                .Hash(MultaFracionada_Vrec)
                .Hash(AntecipaJurosLinear_vrec)
                .Hash(ValDescontoImposto_vrec)
                .Hash(PeriodoMesReajuste_vrec)
                .Hash(HistLanc_vrec)
                .Hash(HistLancRec_vrec)
                .Hash(HistLancJurosCorrecao_vrec)
                .Hash(ZerarCorrecaoNegativa_vrec)
                .Hash(JuroAtrasoMensal_vrec)
                .Hash(CorrecaoCrescente_VRec)
                .Hash(SPEDPisCofins_vrec)
                .Hash(CorrecaoAtrasoPerson_vrec)
                .Hash(ContratoCEF_vrec)
                .Hash(Atividade_vrec)
                .Hash(ValProvisaoCurtoBaixa_vrec)
                .Hash(ValProvisaoLongoBaixa_vrec)
                .Hash(ValProvisaoCurtoCessao_vrec)
                .Hash(ValProvisaoLongoCessao_vrec)
                .Hash(CapProvisaoCurtoBaixa_vrec)
                .Hash(CapProvisaoLongoBaixa_vrec)
                .Hash(HistLancBaixaProvisao_vrec)
                .Hash(Validador_vrec)
                .Hash(JurosAnual_vrec)
                .Hash(PeriodoMesJuros_vrec)
                .Hash(ValPrestServico_vrec)
                .Hash(AnteciparCorrecaoProxPer_vrec)
                .Hash(RET_vrec)
                .Hash(NumRet_vrec)
                .Hash(NumCsf_vrec)
                .Hash(UtilizarDescUltimaParc_vrec);
    }
}
