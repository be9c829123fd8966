using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Sistema;
using System.Collections.Generic;

namespace Talledex.UAU.ChavePix.Interfaces
{
    /// <summary>
    /// Interface que define como a Camada de Apresentação ira acessar o metodo que esta no servico de API.
    /// </summary>
    public interface IChavePixService
    {
        /// <summary>
        /// Cria uma nova instância de Criar Uma Nova Dto Pessoa Chave Pix.
        /// </summary>
        /// <returns></returns>
        IChavePixPessoasDto CreateNewChavePixPessoasDto();
        /// <summary>
        /// Validar Permissões do programa de Chave Pix
        /// </summary>
        /// <param name="permissao"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        bool ValidarPermissoes(PermissaoAcesso permissao, out string mensagemRetorno);

        /// <summary>
        /// Metodo para obter todos as informacoes sobre a pessoa desejada
        /// </summary>
        /// <param name="cpfCnpj"></param>
        /// <returns>Listagem com as chaves pix da pessoa especificada</returns>
        IEnumerable<IChavePixPessoasDto> ObterChavesPix(string cpfCnpj);

        /// <summary>
        /// Método para inserir uma chave pix
        /// </summary>
        /// <param name="dados"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        bool InserirChavePix(IChavePixPessoasDto dados, out string mensagemRetorno);

        /// <summary>
        /// Método para atualizar uma chave pix existente
        /// </summary>
        /// <param name="dados"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        bool AtualizarChavePix(IChavePixPessoasDto dados, out string mensagemRetorno);

        /// <summary>
        /// Método para remover uma chave pix existente
        /// </summary>
        /// <param name="cpfCnpj"></param>
        /// <param name="chavePix"></param>
        /// <param name="tipoChavePix"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        bool RemoverChavePix(string cpfCnpj, string chavePix, int tipoChavePix, out string mensagemRetorno);

        /// <summary>
        /// Método para verificar se a pessoa informada existe.
        /// </summary>
        /// <param name="cpfCnpj"></param>
        /// <returns></returns>
        bool VerificarPessoaExiste(string cpfCnpj);
    }
}
