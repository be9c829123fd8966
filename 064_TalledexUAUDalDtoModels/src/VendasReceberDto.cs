using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Row shape for one receivable instalment of a sale. Equality is value-based through a hash
    /// over all forty properties.
    /// </summary>
    public class VendasReceberDto : IEquatable<IVendasReceberDto>, IVendasReceberDto, IDataBase
    {
        public string ChaveVenda { get; set; }
        public int Empresa_prc { get; set; }
        public string Obra_Prc { get; set; }
        public int NumVend_prc { get; set; }
        public int NumParc_Prc { get; set; }
        public int NumParcGer_Prc { get; set; }
        public string Tipo_Prc { get; set; }
        public string Dados_Gerais_Parcela { get; set; }
        public string Tipo_Parcela { get; set; }
        public DateTime Data_Prc { get; set; }
        public double Valor_Prc { get; set; }
        public double ValParcela_crc { get; set; }
        public double ValParcelaAntec_crc { get; set; }
        public DateTime DataCalc_crc { get; set; }
        public string ParametrosParcela { get; set; }
        public string AmortParc_Prc { get; set; }
        public string BegEndParc_Prc { get; set; }
        public int CarenciaAtraso_prc { get; set; }
        public int CarenciaAtrasoCorrecao_prc { get; set; }
        public string CobrarCorrecao_prc { get; set; }
        public string CobrarImposto_prc { get; set; }
        public string CobrarJurosAtr_prc { get; set; }
        public string CobrarJurosProRata_prc { get; set; }
        public string CobrarMulta_prc { get; set; }
        public string CobrarTxAdm_prc { get; set; }
        public DateTime DtIdxParc_Prc { get; set; }
        public int GrupoIdx_Prc { get; set; }
        public string IdxReaj_Prc { get; set; }
        public double JurosParc_Prc { get; set; }
        public int Origem_Prc { get; set; }
        public string OrigemCusta_prc { get; set; }
        public string TipoSeguro_prc { get; set; }
        public double ValDescontoCusta_prc { get; set; }
        public double ValDescontoImposto_prc { get; set; }
        public double ValorResiduo_Prc { get; set; }
        public double ValorTaxaBol_prc { get; set; }
        public string Detalhes_Vencimento { get; set; }
        public string Descr_tv { get; set; }
        public string Descr_pcb { get; set; }
        public int BancoCbc_pcb { get; set; }

        /// <summary>
        /// A null argument or a non-IVendasReceberDto argument makes Equals return false.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as IVendasReceberDto);
        public bool Equals(IVendasReceberDto other)
        {
            if (other is null)
            {
                return false;
            }
            // This compares hashes only, so a hash collision counts as equality. Equality also
            // does not require the other object to be this class.
            return this.GetHashCode() == other.GetHashCode();
        }


        /// <summary>
        /// The order of the chain matters. Any property added to the class must also be hashed
        /// here, or differences in it will be ignored by Equals.
        /// </summary>
        public override int GetHashCode() =>


            HashCode.Start.Hash(ChaveVenda)
            .Hash(Empresa_prc)
            .Hash(Obra_Prc)
            .Hash(NumVend_prc)
            .Hash(NumParc_Prc)
            .Hash(NumParcGer_Prc)
            .Hash(Tipo_Prc)
            .Hash(Dados_Gerais_Parcela)
            .Hash(Tipo_Parcela)
            .Hash(Data_Prc)
            .Hash(Valor_Prc)
            .Hash(ValParcela_crc)
            .Hash(ValParcelaAntec_crc)
            .Hash(DataCalc_crc)
            .Hash(ParametrosParcela)
            .Hash(AmortParc_Prc)
            .Hash(BegEndParc_Prc)
            .Hash(CarenciaAtraso_prc)
            .Hash(CarenciaAtrasoCorrecao_prc)
            .Hash(CobrarCorrecao_prc)
            .Hash(CobrarImposto_prc)
            .Hash(CobrarJurosAtr_prc)
            .Hash(CobrarJurosProRata_prc)
            .Hash(CobrarMulta_prc)
            .Hash(CobrarTxAdm_prc)
            .Hash(DtIdxParc_Prc)
            .Hash(GrupoIdx_Prc)
            .Hash(IdxReaj_Prc)
            .Hash(JurosParc_Prc)
            .Hash(Origem_Prc)
            .Hash(OrigemCusta_prc)
            .Hash(TipoSeguro_prc)
            .Hash(ValDescontoCusta_prc)
            .Hash(ValDescontoImposto_prc)
            .Hash(ValorResiduo_Prc)
            .Hash(ValorTaxaBol_prc)
            .Hash(Detalhes_Vencimento)
            .Hash(Descr_tv)
            .Hash(Descr_pcb)
            .Hash(BancoCbc_pcb)
                ;

        public Type GetType()
        {
            return base.GetType();
        }
    }

}
