/*
 * Declares a row shape for parcel data of a sale, identified by ChaveVenda and by Empresa_prc,
 * Obra_Prc and NumVend_prc. Beside the raw columns it carries Dados_Gerais_Parcela and
 * ParametrosParcela, which the existing comments mark as concatenations, so the separate fields
 * and the combined text travel in the same row. All amounts are double, and no value member is
 * nullable.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IVendasReceberDto : IDataBase
    {
        string ChaveVenda { get; set; }//1
        int Empresa_prc { get; set; }//2        
        string Obra_Prc { get; set; }//3
        int NumVend_prc { get; set; }//4
        int NumParc_Prc { get; set; }//5
        int NumParcGer_Prc { get; set; }//6
        string Tipo_Prc { get; set; }//7

        string Dados_Gerais_Parcela { get; set; }// É uma caculada resultado do concat do Campo Tipo_Prc

        string Tipo_Parcela { get; set; }//8
        /// <summary>
        /// Data_Prc and DataCalc_crc are non-nullable DateTime, so an unset value reads as
        /// DateTime.MinValue rather than null.
        /// </summary>
        DateTime Data_Prc { get; set; }//6
        double Valor_Prc { get; set; }//20
        /// <summary>
        /// ValParcela_crc and ValParcelaAntec_crc use the _crc suffix, unlike Valor_Prc beside
        /// them.
        /// </summary>
        double ValParcela_crc { get; set; }//21
        double ValParcelaAntec_crc { get; set; }//22
        DateTime DataCalc_crc { get; set; }//23

        string ParametrosParcela { get; set; }//É uma caculada resultado do concat dos campos CobrarCorrecao_prc, CobrarImposto_prc, CobrarJurosAtr_prc, CobrarJurosProRata_prc, CobrarMulta_prc, CobrarTxAdm_prc, OrigemCusta_prc
                                              //AmortParc_Prc, BegEndParc_Prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, DtIdxParc_Prc, IdxReaj_Prc, JurosParc_Prc, Origem_Prc, TipoSeguro_prc
        
        string AmortParc_Prc { get; set; }
        string BegEndParc_Prc { get; set; }
        int CarenciaAtraso_prc { get; set; }
        int CarenciaAtrasoCorrecao_prc { get; set; }
        string CobrarCorrecao_prc { get; set; }
        string CobrarImposto_prc { get; set; }
        string CobrarJurosAtr_prc { get; set; }
        string CobrarJurosProRata_prc { get; set; }
        string CobrarMulta_prc { get; set; }
        string CobrarTxAdm_prc { get; set; }
        DateTime DtIdxParc_Prc { get; set; }
        /// <summary>
        /// GrupoIdx_Prc is not among the fields listed for ParametrosParcela, unlike its neighbours
        /// in this block.
        /// </summary>
        int GrupoIdx_Prc { get; set; }
        string IdxReaj_Prc { get; set; }
        double JurosParc_Prc { get; set; }
        int Origem_Prc { get; set; }
        string OrigemCusta_prc { get; set; }
        string TipoSeguro_prc { get; set; }

        /// <summary>
        /// These four double amounts also sit outside the ParametrosParcela list.
        /// </summary>
        double ValDescontoCusta_prc { get; set; }
        double ValDescontoImposto_prc { get; set; }
        double ValorResiduo_Prc { get; set; }
        double ValorTaxaBol_prc { get; set; }

        string Detalhes_Vencimento { get; set; }
        /// <summary>
        /// Descr_tv and Descr_pcb are description texts, and BancoCbc_pcb is an int.
        /// </summary>
        string Descr_tv { get; set; }
        string Descr_pcb { get; set; }
        int BancoCbc_pcb { get; set; }
    }
}
