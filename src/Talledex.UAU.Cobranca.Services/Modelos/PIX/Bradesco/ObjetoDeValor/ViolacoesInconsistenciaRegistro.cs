/*
 * The same three strings as the Abc class of this name: property, reason and value.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    public class ViolacoesInconsistenciaRegistro
    {
        public string propriedade { get; set; }
        public string razao { get; set; }
        public string valor { get; set; }
    }
}
