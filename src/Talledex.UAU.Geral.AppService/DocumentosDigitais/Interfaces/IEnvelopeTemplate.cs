namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
{
    /// <summary>
    /// Envelope created from a template: its id, the address the user is sent to, and whether it was created.
    /// </summary>
    public interface IEnvelopeTemplate
    {
        string IDTemplate { get; set; }
        string UrlRedirecionamento { get; set; }
        bool Sucesso { get; set; }
    }
}
