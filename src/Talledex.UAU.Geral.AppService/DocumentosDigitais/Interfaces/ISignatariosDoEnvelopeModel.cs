namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
{
    /// <summary>
    /// Signer of an envelope, with the signer's action as a display label.
    /// </summary>
    public interface ISignatariosDoEnvelopeModel
    {
        string Status { get; set; }
        string StatusDescricao { get; set; }
        string ServicoDocDigital { get; set; }
        string Codigo { get; set; }
        string Nome { get; set; }
        string Email { get; set; }
        string StatusDoEnvelope { get; set; }
        string AcaoSignatario { get; set; }
    }
}
