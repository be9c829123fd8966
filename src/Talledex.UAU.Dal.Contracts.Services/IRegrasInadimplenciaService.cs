/*
 * Declares the contract for inadimplência rules and their configurations, for the reference lists
 * those rules are built from, and for installment and SPC/Serasa control queries. Rules and
 * configurations each have a factory, an int-returning insert, a void update and a bool delete.
 * Manual settlement and control deletion report their outcome through IResultValue<bool>.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IRegrasInadimplenciaService
    {
        /// <summary>
        /// The factories return interface types, so callers can get an instance to pass to the
        /// Gravar and Alterar methods without naming a concrete class.
        /// </summary>
        IRegrasInadimplencia CreateNewInadimplencia();
        IRegrasInadimplenciaConfig CreateNewInadimplenciaConfig();
        ISPCSerasa ConsultarNegativacaoPorId(int id);
        /// <summary>
        /// The configuration is read by a long idRin_ric, while GravarInadimplenciaConfig returns
        /// an int.
        /// </summary>
        IRegrasInadimplenciaConfig ConsultarRegraConfiguracaoInadimplencia(long idRin_ric);
        IRegrasInadimplencia ConsultarRegraInadimplencia(long id_rin);
        int GravarInadimplencia(IRegrasInadimplencia inadimplencia);
        void AlterarInadimplencia(IRegrasInadimplencia inadimplencia);
        int GravarInadimplenciaConfig(IRegrasInadimplenciaConfig configuracao);
        void AlterarInadimplenciaConfig(IRegrasInadimplenciaConfig configuracao);
        bool DeleteRegrasInadimplencia(IRegrasInadimplencia regras);
        bool DeleteRegrasInadimplenciaConfig(IRegrasInadimplenciaConfig regrasConfig);

        /// <summary>
        /// The reference lists take no arguments, except the two company lists, which take a user
        /// name string.
        /// </summary>
        IEnumerable<IEmpresas> ConsultarEmpresas(string usuario);
        IEnumerable<IEmpresaDto> ConsultarEmpresasObras(string usuario);
        IEnumerable<IParametroCobranca> ConsultarParametroCobranca();
        IEnumerable<IProdutos> ConsultarProdutos();
        IEnumerable<IParcelas> ConsultarTiposParcelas();
        IEnumerable<ICategoriasDeProduto> ConsultarCategoriasDeProduto();
        IEnumerable<IStatusCobranca> ConsultarStatusCobranca();
        IEnumerable<IVendas> ConsultarVendas();
        IEnumerable<IPessoas> ConsultarPessoas();
        IEnumerable<ICategPessoas> ConsultarCategPessoas();
        /// <summary>
        /// Filters by three single-byte codes; integradora is signed, like the integracao argument
        /// of the renegotiation and distrato queries.
        /// </summary>
        IEnumerable<IRegrasInadimplencia> ConsultarRegrasInadimplencia(byte tipoRegra, sbyte integradora, byte status);

        /// <summary>
        /// Filters are passed as a string-to-object dictionary, so their names and value types are
        /// not checked at compile time; which keys are read is left to the implementation.
        /// </summary>
        IEnumerable<IParcelaEmAtrasoDTO> ConsultarParcelasAReceber(Dictionary<string, object> filtros);
        /// <summary>
        /// Two overloads: one takes a combined chaveEmpObra string, the other takes empresa, obra
        /// and venda separately. ConsultarParcelaSPCSerasa narrows this to a single installment
        /// through numParc, numParcGer and tipo.
        /// </summary>
        IEnumerable<IParcelaEmAtrasoDTO> ConsultarParcelasSPCSerasa(string chaveEmpObra);
        IEnumerable<IParcelaEmAtrasoDTO> ConsultarParcelasSPCSerasa(short empresa, string obra, int venda);
        IParcelaEmAtrasoDTO ConsultarParcelaSPCSerasa(short empresa, string obra, int venda, int numParc, int numParcGer, string tipo);
        IEnumerable<IParcelaEmAtrasoDTO> ConsultarParcelasPendentesNoControle(byte acao);
        IEnumerable<ISPCSerasaDto> ConsultarTitularesEnviadosSPC(string empObra);
        IEnumerable<IPessoaDto> ConsultarTitularVendaComParcelasEnviadasSPC(List<byte> status);
        IEnumerable<IRegrasInadimplencia> ConsultarRegrasRenegociacao(sbyte integracao);
        IEnumerable<IRegrasInadimplencia> ConsultarRegrasDistrato(sbyte integracao, byte tipoDistrato);
        /// <summary>
        /// Returns IResultValue&lt;bool&gt; rather than a bare bool, as ExcluirControle does.
        /// </summary>
        IResultValue<bool> BaixarManualmente(ISPCSerasa parcela);
        IEnumerable<IControleSPCSerasa> ConsultarParcelaEmProcessamento(short empresa, string obra, int venda, int numParc, int numParcGer, string tipo);
        IResultValue<bool> ExcluirControle(IControleSPCSerasa controle);
        /// <summary>
        /// Takes an array of ids and returns void, unlike ExcluirControle, which takes one control
        /// and returns a result.
        /// </summary>
        void ExcluirControles(int[] ids);
        ISPCSerasa ConsultarQuantidadeParcelasEnviadas(long IdRegra);
        bool ExisteRegistroPoolSPC();
        string LimpezaInconsistenciasSql();
        string NormalizacaoPoolSql();
    }
}
