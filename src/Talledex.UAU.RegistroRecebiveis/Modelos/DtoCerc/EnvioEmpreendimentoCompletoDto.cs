/*
 * Gathers the parts of one development's send in one object: the development, its blocks/towers
 * and units, bank domicile, sale contracts with installments, borrowers with phone and email
 * contacts and contract links, plus units for a price per square metre update.
 */
using System.Collections.Generic;
using Talledex.UAU.RegistroRecebiveis.Interfaces.InterfaceCerc;

namespace Talledex.UAU.RegistroRecebiveis.Modelos.DtoCerc
{
    public class EnvioEmpreendimentoCompletoDto : IEnvioEmpreendimentoCompletoDto
    {
        public EnvioEmpreendimentoDto EmpreendimentoDto { get; set; }
        public List<EnvioQuadraTorreDto> QuadraTorreDto { get; set; }
        public List<EnvioUnidadeEmpreendimentoDto> UnidadeDto { get; set; }
        public EnvioDomicilioBancarioDto DomicilioBancarioDto { get; set; }
        public List<EnvioContratoVendaDto> ContratoVendaDto { get; set; }
        /// <summary>
        /// A list of lists, so installments sit in separate inner lists rather than one flat list.
        /// </summary>
        public List<List<EnvioParcelaContratoDto>> ParcelasContratoDto { get; set; }
        public List<EnvioMutuarioDto> MutuarioDto { get; set; }
        public List<EnvioContatoMutuarioDto> MutuarioContatoTelefoneDto { get; set; }
        public List<EnvioContatoMutuarioDto> MutuarioContatoEmailDto { get; set; }
        public List<EnvioVinculoMutuarioContratoDto> MutuarioVinculoContratoDto { get; set; }
        public List<EnvioUnidadeEmpreendimentoDto> UnidadeAtualizarM2Dto { get; set; }
    }
}
