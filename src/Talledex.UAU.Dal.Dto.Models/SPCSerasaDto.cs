/*
 * Property-only row shape mixing _spc columns (keys, parcel values, status and dates), _pes person
 * fields, descriptive names, and rule ids with their descriptions. It has no logic or equality
 * override.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class SPCSerasaDto : ISPCSerasaDto
    {
        public int Num_spc { get; set; }
        public short Empresa_spc { get; set; }
        public string Obra_spc { get; set; }
        public int NumVen_spc { get; set; }
        public string TipoPar_spc { get; set; }
        public int NumParc_spc { get; set; }
        public int NumParcGer_spc { get; set; }
        public decimal ValParc_spc { get; set; }
        public string UsrCad_spc { get; set; }
        public int CodPes_spc { get; set; }
        public DateTime DataCad_spc { get; set; }
        /// <summary>
        /// sbyte, so the status can be negative, within −128 to 127.
        /// </summary>
        public sbyte Status_spc { get; set; }
        public string UsrBaixa_spc { get; set; }
        /// <summary>
        /// Unlike DataCad_spc and DataVenc_spc, this date is nullable, so null marks a missing
        /// value instead of DateTime.MinValue.
        /// </summary>
        public DateTime? DataBaixa_spc { get; set; }
        public DateTime DataVenc_spc { get; set; }
        public byte EnviadoPara_spc { get; set; }
        public byte? NovoIdContrato_spc { get; set; }
        public string Descricao_par { get; set; }
        public int Cod_pes { get; set; }
        public string Nome_pes { get; set; }
        public byte Tipo_pes { get; set; }
        public string Cpf_pes { get; set; }
        public string Desc_emp { get; set; }
        /// <summary>
        /// Both delay counts are stored values; nothing here derives them from DataVenc_spc.
        /// </summary>
        public int DiasDeAtrasoEnvio { get; set; }
        public int DiasDeAtrasoAtual { get; set; }
        public string Descr_obr { get; set; }
        public string RastreioEnvio_spc { get; set; }
        public long IdRegraInclusao { get; set; }
        public string DescricaoRegraInclusao { get; set; }
        public long IdRegraBaixa { get; set; }
        public string DescricaoRegraBaixa { get; set; }
        public long Id_cspc { get; set; }
        public sbyte Status_cspc { get; set; }
    }
}
