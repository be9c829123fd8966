/*
 * Define the Pix key data the application sends and the data it gets back. The returned shape has
 * no cpfCnpj, which fits lookups that take the cpfCnpj as their input.
 */
namespace Talledex.UAU.ChavePix.AppServices.ChavePixPessoas.Interfaces
{
    #region OBJETO QUE A APLICAÇÃO ENVIA
    
    public interface IDadosChavePixPessoa
    {
        string cpfCnpj { get; set; }
        string chavePix { get; set; }
        int tipoChavePix { get; set; }
        byte chavePixPadrao { get; set; }
        byte ativoInativo { get; set; }
    }

    #endregion

    #region OBJETO QUE A APLICAÇÃO RETORNA

    public interface IRetornoDadosChavePixPessoa
    {
        string chavePix { get; set; }
        int tipoChavePix { get; set; }
        byte chavePixPadrao { get; set; }
        byte ativoInativo { get; set; }
    }

    #endregion
}
