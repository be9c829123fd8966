/*
 * Envelope file record: two ids, a name, an extension, an external parameter and a byte
 * Ordem_envd, which limits positions to 0–255.
 */
namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
{
    public interface IArquivosDoEnvelopeModel
    {
        int Num_envd { get; set; }
        int NumEnv_envd { get; set; }
        string Nome_envd { get; set; }
        string Extensao_envd { get; set; }
        byte Ordem_envd { get; set; }
        string ParametroExterno_envd { get; set; }
    }
}
