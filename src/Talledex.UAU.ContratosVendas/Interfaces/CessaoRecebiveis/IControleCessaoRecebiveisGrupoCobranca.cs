/*
 * Declares the operations on receivable-assignment collection groups: listing, lookup by id or by
 * buyer, insert, update and delete, plus the links from a group to obras and the checks around
 * them. Further members fetch supporting records such as legal-entity people, companies and
 * payment terminals, and handle a spreadsheet template and its import.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.Interfaces.CessaoRecebiveis
{
    public interface IControleCessaoRecebiveisGrupoCobranca
    {
        IEnumerable<ICessaoRecebiveisGrupoCobranca> Listar();
        ICessaoRecebiveisGrupoCobranca Buscar(int id);
        IEnumerable<ICessaoRecebiveisGrupoCobranca> ListarPorComprador(int comprador);
        IEnumerable<ICessaoRecebiveisGrupoCobrancaObra> ObtemGrupoCobrancaObra(int idGrupos);
        bool Excluir(ICessaoRecebiveisGrupoCobranca value);
        bool Atualizar(ICessaoRecebiveisGrupoCobranca value);
        bool Inserir(ICessaoRecebiveisGrupoCobranca value);
        IEnumerable<IPessoas> ObtemPessoasJuridicas();
        IPessoas ObtemPessoasporCodPes(int codPes);
        IEmpresas ObtemEmpresa(string empresa);
        IEnumerable<ITerminaisPgtoDto> ObtemTerminalPagamento(int empresa, string obra);
        ICessaoRecebiveisGrupoCobranca ObtemEntidade();
        ICessaoRecebiveisGrupoCobrancaObra ObtemEntidadeGrupoObra();
        /// <summary>
        /// This check and the last three members return text rather than a bool, so callers must
        /// inspect the string to learn the outcome.
        /// </summary>
        string ObraJaPossuiGrupo(int idCrgc_crgco, int empresa, string obra_crgco);
        void GerarPlanilhaModelo(string caminho);
        /// <summary>
        /// Import takes a local file path and returns the groups as a List rather than an
        /// IEnumerable.
        /// </summary>
        List<ICessaoRecebiveisGrupoCobranca> RetornaDadosArquivoImportacaoObras(string caminhoArquivoLocal);
        /// <summary>
        /// Takes a nullable group id, unlike the other members that take a group key.
        /// </summary>
        bool PossuiVendaCarteira(int? id_crgc);
        bool PossuiPermissaoObra(string usuario, int empresa, string obra);
        bool ExcluirObras(ICessaoRecebiveisGrupoCobrancaObra value);
        string TerminalExiteParaEmpresaEObra(int num_ter,int empresa, string obra);
        string PadraoExiteParaEmpresa(int Num_pcb, int empresa);
        string VerificaExisteVendaCarteiraVinculada(int Id_Crgc);
    }
}
