namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// The account data of a company as an intermediary of digital bank slips takes it when the
    /// account is credentialed. Each intermediary's request model implements it with its own fields.
    /// </summary>
    public interface IBoletoIntermediarioDigitalDto
    {
    }
}
