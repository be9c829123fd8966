using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    /// <summary>
    /// Efetua a manipulação de Cessão de Recebíveis, na entidade Grupo de Cobrança.
    /// </summary>
    public interface ICessaoRecebiveisGrupoCobrancaService
    {
        /// <summary>
        /// Efetua a consulta do Grupo de Cobrança pelo Código
        /// </summary>
        /// <param name="value">Código do Grupo de Cobrança</param>
        /// <returns>Entidade com os dados da consulta</returns>
        ICessaoRecebiveisGrupoCobranca ObtemPorCodigo(int value);

        /// <summary>
        /// Listar todos os grupos de cobrança
        /// </summary>
        /// <returns>Lista de Grupos de Cobrança</returns>
        IEnumerable<ICessaoRecebiveisGrupoCobranca> Listar();
        /// <summary>
        /// Only the groups tied to the given buyer.
        /// </summary>
        IEnumerable<ICessaoRecebiveisGrupoCobranca> ListarPorComprador(int comprador);

        /// <summary>
        /// Retorna as obras vinculadas ao grupo de cobrança
        /// </summary>
        /// <param name="idGrupos">Código do Grupo de Cobrança</param>
        /// <returns>Lista contendo as obras vinculadas ao grupo</returns>
        IEnumerable<ICessaoRecebiveisGrupoCobrancaObra> ObtemGrupoCobrancaObra(int idGrupos);

        /// <summary>
        /// Efetua a exclusão do Grupo de Cobrança
        /// </summary>
        /// <param name="value">Grupo de Cobrança</param>
        /// <returns>True, se houve sucesso</returns>
        bool Excluir(ICessaoRecebiveisGrupoCobranca value);

        /// <summary>
        /// Efetua a atualização do Grupo de Cobrança
        /// </summary>
        /// <param name="value">Grupo de Cobrança</param>
        /// <returns>True, se houve sucesso</returns>
        bool Atualizar(ICessaoRecebiveisGrupoCobranca value);

        /// <summary>
        /// Insere um grupo de cobrança
        /// </summary>
        /// <param name="value">Grupo de Cobrança</param>
        /// <returns>True, se houve sucesso</returns>
        bool Inserir(ICessaoRecebiveisGrupoCobranca value);

        /// <summary>
        /// Retorna o Terminal de Pagamento
        /// </summary>
        /// <param name="empresa">Código da Empresa</param>
        /// <param name="obra">Código da Obra</param>
        /// <returns>Retorna os Terminais</returns>
        IEnumerable<ITerminaisPgtoDto> ObtemTerminalPagamento(int empresa, string obra);

        /// <summary>
        /// Cria uma interface de Grupo de Cobrança
        /// </summary>
        /// <returns>Interface do Grupo de Cobrança</returns>
        ICessaoRecebiveisGrupoCobranca ObtemEntidade();

        /// <summary>
        /// Cria uma interface do Grupo de Cobrança Obra
        /// </summary>
        /// <returns>Interface do Grupo de Cobrança Obra</returns>
        ICessaoRecebiveisGrupoCobrancaObra ObtemEntidadeGrupo();

        /// <summary>
        /// Verifica se a obra já faz parte de outro grupo de cobrança.
        /// </summary>
        /// <param name="idCrgc_crgco">Grupo de Cobrança</param>
        /// <param name="empresa">Código da Empresa da Obra</param>
        /// <param name="obra_crgco">Código da Obra</param>
        /// <returns>Empresa e Obra se já existe</returns>
        string ObraJaPossuiGrupo(int idCrgc_crgco, int empresa, string obra_crgco);

        /// <summary>
        /// Retorna se o grupo possui registros ligados à VendaCarteira
        /// </summary>
        /// <param name="id_crgc">Grupo de Cobrança</param>
        /// <returns>True, se houver registros ligados à VendaCarteira</returns>
        bool PossuiVendaCarteira(int? id_crgc);

        /// <summary>
        /// Verifica se o usuário tem permissão na obra
        /// </summary>
        /// <param name="usuario">Usuário</param>
        /// <param name="empresa">Código da Empresa</param>
        /// <param name="obra">Código da Obra</param>
        /// <returns>True, se o usuário possui permissão na obra</returns>
        bool PossuiPermissaoObra(string usuario, int empresa, string obra);

        /// <summary>
        /// Efetua a exclusão de obras do grupo de cobrança
        /// </summary>
        /// <param name="value">Obras do Grupo de Cobrança</param>
        /// <returns>True, se correu sucesso</returns>
        bool ExcluirObras(ICessaoRecebiveisGrupoCobrancaObra value);

        /// <summary>
        /// Verifica se o terminal informado faz parte da empresa e obra informada
        /// </summary>
        /// <param name="num_ter">Número do Terminal</param>
        /// <param name="empresa">Código da Empresa</param>
        /// <param name="obra">Código da Obra</param>
        /// <returns>Retorna a empresa/obra caso o erro terminal com a empresa/obra, caso contrário retorna nulo</returns>
        string TerminalExiteParaEmpresaEObra(int num_ter, int empresa, string obra);
        /// <summary>
        /// Verifica se o Padrão de Cobrança informada faz parte da empresa 
        /// </summary>
        /// <param name="Num_pcb">Número do Padrão Cobrança</param>
        /// <param name="empresa">Código da Empresa</param>
        /// <returns>Retorna o padrão de cobrança caso o esteja sem vinculo com a empresaq, caso contrário retorna nulo</returns>
        string PadraoExiteParaEmpresa(int Num_pcb, int empresa);

        /// <summary>
        /// Verifica se existe Venda Carteira Vinculada com Grupo de Cobrança
        /// </summary>
        /// <param name="Id_Crgc">Identificador do Grupo de Cobrança</param>
        /// <returns>Retorna descrição da empresa e obra quando existe Venda Carteira Vinculada, caso contrário retorna nulo</returns>
        string VerificaExisteVendaCarteiraVinculada(int Id_Crgc);
        /// <summary>
        /// Busca as configurações da Empresa no UAU
        /// </summary>
        /// <param name="empresa">Código da Empresa</param>
        /// <returns>Configurações da Empresa</returns>
        IEmpresas BuscarEmpresa(string empresa);
    }
}
