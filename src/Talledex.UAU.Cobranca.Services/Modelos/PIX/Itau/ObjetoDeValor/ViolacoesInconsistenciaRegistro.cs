/*
 * Describes one rejected property: its name, the reason and the offending value.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Itau.ObjetoDeValor
{
    public class ViolacoesInconsistenciaRegistro
    {
        public string propriedade { get; set; }
        public string razao { get; set; }
        public string valor { get; set; }
    }
}
