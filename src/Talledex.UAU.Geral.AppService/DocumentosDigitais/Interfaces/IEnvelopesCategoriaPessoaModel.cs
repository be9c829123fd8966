namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
{
    /// <summary>
    /// Category of people to whom envelopes are sent: its code and description.
    /// </summary>
    public interface IEnvelopesCategoriaPessoaModel
    {
        string codigo_cger { get; set; }
        string Desc_cger { get; set; }
    }
}
