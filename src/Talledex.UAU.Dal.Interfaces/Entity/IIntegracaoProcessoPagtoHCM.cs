/*
 * Maps IntegracaoProcessoPagtoHCM rows, identified by Num_iph. The row holds its own _iph columns
 * beside properties carrying other suffixes or none.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
	[Table("IntegracaoProcessoPagtoHCM")]
	public interface IIntegracaoProcessoPagtoHCM: IDataBase
	{
		[Key]
		int Num_iph { get; set; }

		short CodCifHCM_iph { get; set; }

		/// <summary>
		/// CodForn_iph is nullable, so a row can have no supplier code.
		/// </summary>
		int? CodForn_iph { get; set; }
		/// <summary>
		/// Nome_pes, Tipo_pes and tipoPes_agrupado carry the _pes suffix rather than _iph, and both
		/// types are nullable bytes.
		/// </summary>
		string Nome_pes { get; set; }
		byte? Tipo_pes { get; set; }
		byte? tipoPes_agrupado { get; set; }

		bool GerarDocFiscal_iph { get; set; }

		string EspecieDoc_iph { get; set; }

		/// <summary>
		/// DtDocFiscal_iph is a nullable short rather than a DateTime.
		/// </summary>
		short? DtDocFiscal_iph { get; set; }

		string UsrAlteracao_iph { get; set; }

		DateTime DtAlteracao_iph { get; set; }
		/// <summary>
		/// TipoFornecedor_iph, AgruparProcesso_iph, AgruparComOutrosCIF_iph, Encargo_iph and
		/// ProcServico_iph are non-nullable bytes.
		/// </summary>
		byte TipoFornecedor_iph { get; set; }
		byte AgruparProcesso_iph { get; set; }
		/// <summary>
		/// CodFornProcAgrupado_iph is nullable, matching CodForn_iph.
		/// </summary>
		int? CodFornProcAgrupado_iph { get; set; }
		byte AgruparComOutrosCIF_iph { get; set; }
		byte Encargo_iph { get; set; }
		byte ProcServico_iph { get; set; }
		string CodComp_iph { get; set; }
		/// <summary>
		/// Descr_comp, Unid_comp, NumCsf_comp, CodigoCsrf_csf, Descr_csf and NomeFornProcAgrupado
		/// carry foreign suffixes or none.
		/// </summary>
		string Descr_comp { get; set; }
		string Unid_comp { get; set; }
        int NumCsf_comp { get; set; }
        string CodigoCsrf_csf { get; set; }
        string Descr_csf { get; set; }
		string NomeFornProcAgrupado { get; set; }
		/// <summary>
		/// TipoImposto_iph and NumCimp_iph are nullable ints.
		/// </summary>
		int? TipoImposto_iph { get; set; }
        int? NumCimp_iph { get; set; }
        string CodIns_iph { get; set; }
	}
}
