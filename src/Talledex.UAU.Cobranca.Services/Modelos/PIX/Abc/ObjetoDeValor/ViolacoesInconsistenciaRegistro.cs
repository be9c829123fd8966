/*
 * Property, reason and value of one rejected item, all plain strings.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Abc.ObjetoDeValor
{
    public class ViolacoesInconsistenciaRegistro
    {
        public string propriedade { get; set; }
        public string razao { get; set; }
        public string valor { get; set; }
    }
}
