/*
 * Describes an entry sent to a credit-protection service: number, company, obra, sale, parcel
 * type, parcel numbers and value, registration data, status, removal data, due date, destination
 * and new contract id. It adds the person, company and obra descriptions, delay days at sending
 * and now, tracking text, and inclusion and removal rule ids with descriptions.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ISPCSerasaDto
    {
        /// <summary>
        /// Members ending in _spc belong to the entry itself; those after it carry joined
        /// descriptions.
        /// </summary>
        int Num_spc { get; set; }
        short Empresa_spc { get; set; }
        string Obra_spc { get; set; }
        int NumVen_spc { get; set; }
        string TipoPar_spc { get; set; }
        int NumParc_spc { get; set; }
        int NumParcGer_spc { get; set; }
        decimal ValParc_spc { get; set; }
        string UsrCad_spc { get; set; }
        int CodPes_spc { get; set; }
        DateTime DataCad_spc { get; set; }
        /// <summary>
        /// Status_spc is a signed sbyte, so it can hold negative values.
        /// </summary>
        sbyte Status_spc { get; set; }
        string UsrBaixa_spc { get; set; }
        /// <summary>
        /// Only DataBaixa_spc and NovoIdContrato_spc are nullable among the _spc members.
        /// </summary>
        DateTime? DataBaixa_spc { get; set; }
        DateTime DataVenc_spc { get; set; }
        byte EnviadoPara_spc { get; set; }
        byte? NovoIdContrato_spc { get; set; }

        string Descricao_par { get; set; }
        int Cod_pes { get; set; }
        string Nome_pes { get; set; }
        byte Tipo_pes { get; set; }
        string Cpf_pes { get; set; }
        string Desc_emp { get; set; }
        /// <summary>
        /// DiasDeAtrasoEnvio and DiasDeAtrasoAtual are separate ints, and nothing here derives one
        /// from the other.
        /// </summary>
        int DiasDeAtrasoEnvio { get; set; }
        int DiasDeAtrasoAtual { get; set; }
        string Descr_obr { get; set; }
        string RastreioEnvio_spc { get; set; }

        /// <summary>
        /// Rule ids and Id_cspc are long values; Status_cspc is an sbyte like Status_spc.
        /// </summary>
        long IdRegraInclusao { get; set; }
        string DescricaoRegraInclusao { get; set; }
        long IdRegraBaixa { get; set; }
        string DescricaoRegraBaixa { get; set; }
        long Id_cspc { get; set; }
        sbyte Status_cspc { get; set; }
    }
}
