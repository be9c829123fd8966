namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
{
    /// <summary>
    /// Document sent in a signature envelope: its place in the envelope, name, extension, the
    /// full path of the file and its content.
    /// </summary>
    public interface IEnvelopesDocumentoModel
    {
        int Ordem_envd { get; set; }
        string Nome_envd { get; set; }
        string Extensao_envd { get; set; }
        string DocumentoFullName_envd { get; set; }
        string DadosDocumento_envd { get; set; }
    }
}
