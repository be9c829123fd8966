namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
{
    /// <summary>
    /// Signer of an envelope: the person, e-mail and phone, signing order and the signer's action.
    /// </summary>
    public interface IEnvelopesPessoaModel
    {
        int Cod_pes { get; set; }
        string Nome_pes { get; set; }
        string Email_pes { get; set; }
        string Fone_tel { get; set; }
        int Ordem_env { get; set; }
        string Acao_Signatario { get; set; }
    }
}
