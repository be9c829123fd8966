/*
 * Holds one envelope signer as plain get/set properties with no logic; AcaoSignatario is a byte,
 * so it accepts only values 0 through 255.
 */
namespace Talledex.UAU.DocumentosDigitais
{
    public class DTOSignatariosDoEnvelope
    {
        public string Status { get; set; }
        public string StatusDescricao { get; set; }
        public string ServicoDocDigital { get; set; }
        public int Id { get; set; }
        public string Nome { get; set; }
        public string Email { get; set; }
        public string StatusDoEnvelope { get; set; }
        public byte AcaoSignatario { get; set; }
    }
}
