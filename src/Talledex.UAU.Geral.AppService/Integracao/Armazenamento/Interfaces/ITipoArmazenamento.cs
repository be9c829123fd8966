namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces
{
    /// <summary>A configured file storage (local folder or cloud) as the screens list it.</summary>
    public interface ITipoArmazenamento
    {
        int Codigo { get; set; }
        string Nome { get; set; }
        bool Status { get; set; }
        bool Padrao { get; set; }
        /// <summary>The network folder the attachments are saved to.</summary>
        string Pasta { get; set; }
        /// <summary>The description the user gave the integration.</summary>
        string Descr_int { get; set; }
        /// <summary>The origin tag of the attached files.</summary>
        byte Origem_arq { get; set; }
    }
}
