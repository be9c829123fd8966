/*
 * Bundles everything sent for one project into a single payload: project, towers or blocks, units
 * and bank domicile; then sales contracts, borrowers with phone, email and contract links, and
 * units for area update.
 */
namespace Talledex.UAU.RegistroRecebiveis.Interfaces.InterfaceCerc
{
	using System.Collections.Generic;

	public interface IEnvioEmpreendimentoCompletoDto
	{
		EnvioEmpreendimentoDto EmpreendimentoDto { get; set; }
		List<EnvioQuadraTorreDto> QuadraTorreDto { get; set; }
		List<EnvioUnidadeEmpreendimentoDto> UnidadeDto { get; set; }
		EnvioDomicilioBancarioDto DomicilioBancarioDto { get; set; }

		List<EnvioContratoVendaDto> ContratoVendaDto { get; set; }
		/// <summary>
		/// Installments are held as a list of lists rather than one flat list.
		/// </summary>
		List<List<EnvioParcelaContratoDto>> ParcelasContratoDto { get; set; }
		List<EnvioMutuarioDto> MutuarioDto { get; set; }

		List<EnvioContatoMutuarioDto> MutuarioContatoTelefoneDto { get; set; }
		List<EnvioContatoMutuarioDto> MutuarioContatoEmailDto { get; set; }
		List<EnvioVinculoMutuarioContratoDto> MutuarioVinculoContratoDto { get; set; }

		List<EnvioUnidadeEmpreendimentoDto> UnidadeAtualizarM2Dto { get; set; }
	}
}
