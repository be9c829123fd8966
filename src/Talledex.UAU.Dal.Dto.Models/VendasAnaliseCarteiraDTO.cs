/*
 * Holds one sales-portfolio analysis row. Its text, number, money and date properties are grouped
 * into company, borrower, sale, values, provisions, parameters, guarantee, insurance, assignment,
 * cancellation and financing sections. Equals(object) casts its argument to the interface and
 * passes it to the typed Equals, which accepts only another instance of exactly this runtime type
 * and then compares the property values one by one through reflection. GetHashCode folds a
 * hand-written list of the same properties through the HashCode helper. Both methods read mutable
 * properties, so an instance changed while it is a hash set member or a dictionary key may no
 * longer be found.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Row shape for the sales-portfolio analysis, one property per column. Equality is value-based
    /// over every property, and the hash combines every property.
    /// </summary>
    public class VendasAnaliseCarteiraDTO : IEquatable<IVendasAnaliseCarteiraDTO>, IVendasAnaliseCarteiraDTO, IDataBase
    {
        /// <summary>
        /// Status_Ven comes first in both the declarations and the hash chain. Equals reads
        /// properties by reflection, so declaration order does not affect it, while the hash
        /// follows the chain as written.
        /// </summary>
        public string Status_Ven { get; set; }
        /// <summary>
        /// Several string properties such as Dados_SPE, Dados_Mutuario and Valores_Gerais sit
        /// between groups of fields and act as section markers. They still take part in the hash
        /// like any other field.
        /// </summary>
        public int Venda_Vinculada { get; set; }
        public string Dados_SPE { get; set; }
        /// <summary>
        /// Empresa_Ven is an int and Obra_Ven is a string. Equals compares the int by value and the
        /// string by content, and two nulls count as equal.
        /// </summary>
        public int Empresa_Ven { get; set; }
        public string Obra_Ven { get; set; }
        public string cgc_emp { get; set; }
        public string Desc_Emp { get; set; }
        public string descr_obr { get; set; }
        public string Dados_Mutuario { get; set; }
        public string nome_pes { get; set; }
        public string nomefant_pes { get; set; }
        public string Tipo_pes { get; set; }
        /// <summary>
        /// cpf_pes is plain text, so any difference in punctuation or spacing makes two rows
        /// unequal.
        /// </summary>
        public string cpf_pes { get; set; }
        public string Dados_venda { get; set; }
        public string Num_Ven { get; set; }
        /// <summary>
        /// Equals does not treat ChaveVenda as a key. Two rows with the same ChaveVenda but any
        /// other difference are unequal.
        /// </summary>
        public string ChaveVenda { get; set; }
        public string STATUS_CARTEIRA { get; set; }
        /// <summary>
        /// DataCad_Ven and the other DateTime properties are not nullable, so an unset one holds
        /// DateTime.MinValue and two unset values compare equal. DateTime equality compares ticks
        /// and ignores Kind.
        /// </summary>
        public DateTime DataCad_Ven { get; set; }
        /// <summary>
        /// Juros_Ven and the other double properties are compared through Double.Equals after
        /// boxing. For example, 0.1 + 0.2 and 0.3 differ in the last bit and make two rows unequal,
        /// while NaN on both sides counts as equal.
        /// </summary>
        public double Juros_Ven { get; set; }
        public double Multa_Ven { get; set; }
        public DateTime Data_Ven { get; set; }
        public DateTime DataIniContrato_Ven { get; set; }
        public DateTime DataFimContrato_Ven { get; set; }
        public string Valores_Gerais { get; set; }
        public double ValorTot_Ven { get; set; }
        public double Acrescimo_Ven { get; set; }
        public double Desconto_Ven { get; set; }
        /// <summary>
        /// TotalVendaAcresDesc is stored as given. Nothing here derives it from ValorTot_Ven,
        /// Acrescimo_Ven and Desconto_Ven.
        /// </summary>
        public double TotalVendaAcresDesc { get; set; }
        /// <summary>
        /// JurContrato_Ven and Adiantamento_Ven are bytes rather than bools, so any byte value is
        /// kept as it is and hashed as given.
        /// </summary>
        public byte JurContrato_Ven { get; set; }
        public byte Adiantamento_Ven { get; set; }
        public double VlrLiberarCorretor_Ven { get; set; }
        public double VlrCorretagem_Ven { get; set; }
        public string Provisao { get; set; }
        public double ValProvisaoCurto_Ven { get; set; }
        public double ValProvisaoLongo_Ven { get; set; }
        public double ValProvisaoCurtoBaixa_Ven { get; set; }
        public double ValProvisaoLongoBaixa_Ven { get; set; }
        public double ValProvisaoCurtoCessao_Ven { get; set; }
        public double ValProvisaoLongoCessao_Ven { get; set; }
        public double ValDescontoImposto_Ven { get; set; }
        public string Parametros_Venda { get; set; }
        public string PlanoIndexador_Ven { get; set; }
        /// <summary>
        /// ReajusteAnual_Ven and most of the parameters that follow are strings, so any difference
        /// in their text, including case, makes two rows unequal.
        /// </summary>
        public string ReajusteAnual_Ven { get; set; }
        public string GerarResiduo_Ven { get; set; }
        public string CobrarTaxaBol_Ven { get; set; }
        /// <summary>
        /// CarenciaAtraso_Ven, RetroagirIdx_Ven and the other int parameters have no range checks,
        /// so negative values are stored and hashed as set.
        /// </summary>
        public int CarenciaAtraso_Ven { get; set; }
        public int RetroagirIdx_Ven { get; set; }
        public DateTime DataBaseResiduo_Ven { get; set; }
        public string CorrecaoAtr_Ven { get; set; }
        public string CorrecaoProRata_Ven { get; set; }
        public int CarenciaAtrasoCorrecao_Ven { get; set; }
        public string AntecipaCorrecao_Ven { get; set; }
        public string StatusEscritura_Ven { get; set; }
        public string StatusCobranca_Ven { get; set; }
        public string CobrarJurosRecPosChave_Ven { get; set; }
        public string MultaFracionada_Ven { get; set; }
        public string AntecipaJurosLinear_Ven { get; set; }
        public int PeriodoMesReajuste_Ven { get; set; }
        public string ZerarCorrecaoNegativa_Ven { get; set; }
        public string JuroAtrasoMensal_Ven { get; set; }
        public string CorrecaoCrescente_Ven { get; set; }
        public string SPEDPisCofins_Ven { get; set; }
        public string CorrecaoAtrasoPerson_Ven { get; set; }
        public string JurosAnual_Ven { get; set; }
        public int PeriodoMesJuros_Ven { get; set; }
        public string TipoFianca_Ven { get; set; }
        public string Txt1Fianca_Ven { get; set; }
        public string Txt2Fianca_Ven { get; set; }
        public string Txt3Fianca_Ven { get; set; }
        public DateTime DataFianca_Ven { get; set; }
        public double ValFianca_Ven { get; set; }
        public string NomeSegIncendio_Ven { get; set; }
        public string ApoliceSegIncendio_Ven { get; set; }
        public double ValSegIncendio_Ven { get; set; }
        public DateTime DataVencSegIncendio_Ven { get; set; }
        public double ValPrestServico_Ven { get; set; }
        public string AnteciparCorrecaoProxPer_Ven { get; set; }
        public string Dados_Cessao_Direito { get; set; }
        public int NumVend_vhist { get; set; }
        public int NumNovaVend_vhist { get; set; }
        public DateTime DataAssinaturaCessao_vhist { get; set; }
        public DateTime DataCessao_Ven { get; set; }
        public DateTime DataCancel_Ven { get; set; }
        public string Tipo_Cancelamento_Venda { get; set; }
        public string Dados_Financiamento_Associativo { get; set; }
        public string ContratoCEF_Ven { get; set; }
        public DateTime DataAssinatura_vfi { get; set; }
        public double ValorFinanciado_vfi { get; set; }
        /// <summary>
        /// A property added to this class is picked up by Equals automatically through reflection,
        /// with no edit to the Equals method itself.
        /// </summary>
        public double ValorPreFinanciamento_vfi { get; set; }

        /// <summary>
        /// Any object that does not implement IVendasAnaliseCarteiraDTO becomes null here, so the
        /// comparison returns false.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as IVendasAnaliseCarteiraDTO);
        public bool Equals(IVendasAnaliseCarteiraDTO other)
        {
            // A null argument stops here, before any cast or reflection runs.
            if (other is null)
            {
                return false;
            }
            // Equality compares every public property value of two instances of the same runtime type.
            if (!(other is VendasAnaliseCarteiraDTO o) || o.GetType() != this.GetType())
            {
                // Reached for any other implementation of the interface and for any pair where one
                // side is a subclass. Requiring the exact same runtime type keeps a.Equals(b) and
                // b.Equals(a) in agreement.
                return false;
            }
            // GetProperties with no arguments returns the public properties of the runtime type.
            // The order it returns them in does not change the result.
            foreach (var p in this.GetType().GetProperties())
            {
                // Indexers are skipped because GetValue without index arguments cannot read them.
                // Each value is boxed and passed to object.Equals, which treats two nulls as equal
                // and otherwise calls the left value's Equals. For example, Obra_Ven "A1" on both
                // sides passes, while "A1" against null fails.
                if (p.GetIndexParameters().Length == 0 && !object.Equals(p.GetValue(this), p.GetValue(o)))
                {
                    // The first differing property ends the walk, so the properties after it are
                    // never read.
                    return false;
                }
            }
            return true;
        }


        /// <summary>
        /// Adding, removing or reordering a Hash call changes every hash.
        /// Keep this chain in step with the property list. A property left out of the chain is
        /// ignored by the hash.
        /// </summary>
        public override int GetHashCode() =>


            HashCode.Start.Hash(Status_Ven)
            .Hash(Venda_Vinculada)
            .Hash(Dados_SPE)
            .Hash(Empresa_Ven)
            .Hash(Obra_Ven)
            .Hash(cgc_emp)
            .Hash(Desc_Emp)
            .Hash(descr_obr)
            .Hash(Dados_Mutuario)
            .Hash(nome_pes)
            .Hash(nomefant_pes)
            .Hash(Tipo_pes)
            .Hash(cpf_pes)
            .Hash(Dados_venda)
            .Hash(Num_Ven)
            .Hash(ChaveVenda)
            .Hash(STATUS_CARTEIRA)
            .Hash(DataCad_Ven)
            .Hash(Juros_Ven)
            .Hash(Multa_Ven)
            .Hash(Data_Ven)
            .Hash(DataIniContrato_Ven)
            .Hash(DataFimContrato_Ven)
            .Hash(Valores_Gerais)
            .Hash(ValorTot_Ven)
            .Hash(Acrescimo_Ven)
            .Hash(Desconto_Ven)
            .Hash(TotalVendaAcresDesc)
            .Hash(JurContrato_Ven)
            .Hash(Adiantamento_Ven)
            .Hash(VlrLiberarCorretor_Ven)
            .Hash(VlrCorretagem_Ven)
            .Hash(Provisao)
            .Hash(ValProvisaoCurto_Ven)
            .Hash(ValProvisaoLongo_Ven)
            .Hash(ValProvisaoCurtoBaixa_Ven)
            .Hash(ValProvisaoLongoBaixa_Ven)
            .Hash(ValProvisaoCurtoCessao_Ven)
            .Hash(ValProvisaoLongoCessao_Ven)
            .Hash(ValDescontoImposto_Ven)
            .Hash(Parametros_Venda)
            .Hash(PlanoIndexador_Ven)
            .Hash(ReajusteAnual_Ven)
            .Hash(GerarResiduo_Ven)
            .Hash(CobrarTaxaBol_Ven)
            .Hash(CarenciaAtraso_Ven)
            .Hash(RetroagirIdx_Ven)
            .Hash(DataBaseResiduo_Ven)
            .Hash(CorrecaoAtr_Ven)
            .Hash(CorrecaoProRata_Ven)
            .Hash(CarenciaAtrasoCorrecao_Ven)
            .Hash(AntecipaCorrecao_Ven)
            .Hash(StatusEscritura_Ven)
            .Hash(StatusCobranca_Ven)
            .Hash(CobrarJurosRecPosChave_Ven)
            .Hash(MultaFracionada_Ven)
            .Hash(AntecipaJurosLinear_Ven)
            .Hash(PeriodoMesReajuste_Ven)
            .Hash(ZerarCorrecaoNegativa_Ven)
            .Hash(JuroAtrasoMensal_Ven)
            .Hash(CorrecaoCrescente_Ven)
            .Hash(SPEDPisCofins_Ven)
            .Hash(CorrecaoAtrasoPerson_Ven)
            .Hash(JurosAnual_Ven)
            .Hash(PeriodoMesJuros_Ven)
            .Hash(TipoFianca_Ven)
            .Hash(Txt1Fianca_Ven)
            .Hash(Txt2Fianca_Ven)
            .Hash(Txt3Fianca_Ven)
            .Hash(DataFianca_Ven)
            .Hash(ValFianca_Ven)
            .Hash(NomeSegIncendio_Ven)
            .Hash(ApoliceSegIncendio_Ven)
            .Hash(ValSegIncendio_Ven)
            .Hash(DataVencSegIncendio_Ven)
            .Hash(ValPrestServico_Ven)
            .Hash(AnteciparCorrecaoProxPer_Ven)
            .Hash(Dados_Cessao_Direito)
            .Hash(NumVend_vhist)
            .Hash(NumNovaVend_vhist)
            .Hash(DataAssinaturaCessao_vhist)
            .Hash(DataCessao_Ven)
            .Hash(DataCancel_Ven)
            .Hash(Tipo_Cancelamento_Venda)
            .Hash(Dados_Financiamento_Associativo)
            .Hash(ContratoCEF_Ven)
            .Hash(DataAssinatura_vfi)
            .Hash(ValorFinanciado_vfi)
            .Hash(ValorPreFinanciamento_vfi)
                ;

        /// <summary>
        /// This hides object.GetType with a non-virtual method of the same name that forwards to
        /// the base. It returns the runtime type, so callers see the same result either way.
        /// </summary>
        public Type GetType()
        {
            return base.GetType();
        }
    }

}
