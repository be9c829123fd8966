namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de contato de mutuario para realizar a requisição na CERC
    /// </summary>
    public interface IEnvioContatoMutuarioDto
    {
        /// <summary>
        /// The same contact DTO carries both phone and e-mail entries, and tipoContato tells them
        /// apart.
        /// </summary>
        string tipoOperacao { get; set; }
        string idContato { get; set; }
        string cpfCnpj { get; set; }
        string tipoContato { get; set; }
        string contato { get; set; }
    }
}
