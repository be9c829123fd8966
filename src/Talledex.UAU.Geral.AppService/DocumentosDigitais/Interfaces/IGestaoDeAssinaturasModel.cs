namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
{
    /// <summary>
    /// Envelope of documents sent for signature, as listed in the signature management.
    /// </summary>
    public interface IGestaoDeAssinaturasModel
    {
        string Status { get; set; }
        string StatusDescricao { get; set; }
        string ServicoDocDigital { get; set; }
        string Codigo { get; set; }
        string Descricao { get; set; }
        string ProcessoVinculado { get; set; }
        string Documento { get; set; }
        string NomeDocumento { get; set; }
        System.DateTime DataDeCadastro { get; set; }
        string UsuarioDeCadastro { get; set; }
        string Parametro { get; set; }
        string NumExterno { get; set; }
    }
}
