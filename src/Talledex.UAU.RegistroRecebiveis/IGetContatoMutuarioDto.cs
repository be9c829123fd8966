namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de contato mutuario para consultar um contato na CERC
    /// </summary>
    public interface IGetContatoMutuarioDto
    {
        /// <summary>
        /// One contact as returned by a query, with its identifier.
        /// </summary>
        string contato { get; set; }
        string identificadorContato { get; set; }
        string tipoContato { get; set; }
    }
}
