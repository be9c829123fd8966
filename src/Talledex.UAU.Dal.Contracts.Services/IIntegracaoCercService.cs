/*
 * Declares the data-access contract for a map configuration and its endereco, QuadraTorre and
 * TipoParcela children, plus bank domicile and billing parameter lookups. Each part has a
 * CreateNew factory, a Gravar method returning long, and Atualizar and Excluir methods that take
 * the filled object. Most reads are keyed by an int numMapa, while single QuadraTorre rows use a
 * long key. The Checar methods answer status questions about a map or one of its rows.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IIntegracaoCercService
    {
        /// <summary>
        /// Bank domicile is found either from a billing standard plus company or from a map number
        /// alone.
        /// </summary>
        IDomicilioBancarioDto ConsultarDomicilioBancario(int padraoCobranca, int empresa);
        IDomicilioBancarioDto ConsultarDomicilioBancario(int numMapa);
        IMapaConfigEmpreendimento ConsultarMapaConfigEmpreendimento(int numMapa);
        /// <summary>
        /// Every Gravar returns a long, while the matching Atualizar and Excluir return nothing.
        /// </summary>
        long GravarDadosGerais(IMapaConfigEmpreendimento dados);
        long GravarDadosEndereco(IMapaConfigEmpreendimentoEndereco dados);
        long GravarDadosQuadraTorre(IMapaConfigEmpreendimentoQuadraTorre dados);
        long GravarDadosTipoParcela(IMapaConfigEmpreendimentoTipoParcela dados);

        void AtualizarDadosGerais(IMapaConfigEmpreendimento dados);
        void AtualizarDadosEndereco(IMapaConfigEmpreendimentoEndereco dados);
        void AtualizarDadosQuadraTorre(IMapaConfigEmpreendimentoQuadraTorre dados);
        void AtualizarDadosTipoParcela(IMapaConfigEmpreendimentoTipoParcela dados);

        IEnumerable<IEmpreendimentoEnderecoCepDto> ConsultarEnderecoCep(string cep);
        /// <summary>
        /// Takes empresa as a string, unlike the int company parameters used elsewhere in this
        /// contract.
        /// </summary>
        string ConsultarIdSpe(string empresa);
        /// <summary>
        /// The overload is chosen by type: a string cep returns a list, and a long numMapa returns
        /// one DTO; an int argument converts to long and reaches this one.
        /// </summary>
        IEmpreendimentoEnderecoCepDto ConsultarEnderecoCep(long numMapa);
        IEnumerable<IMapaConfigEmpreendimentoQuadraTorre> ConsultarQuadraTorre(int numMapa);
        IEnumerable<int> ConsultarIdsQTsTransmitidas(int numMapa);
        IEnumerable<IMapaConfigEmpreendimentoQuadraTorre> ConsultarQuadraTorreEspecifica(long numMceQt);
        IEnumerable<IParcelasTipoEmpreendimentoDto> ConsultarTipoParcelaDto(int numMapa);
        IEnumerable<IMapaConfigEmpreendimentoTipoParcela> ConsultarTipoParcela(int numMapa);
        void ExcluirDadosGerais(IMapaConfigEmpreendimento dados);
        void ExcluirDadosEndereco(IMapaConfigEmpreendimentoEndereco dados);
        void ExcluirDadosQuadraTorre(IMapaConfigEmpreendimentoQuadraTorre dados);
        void ExcluirDadosTipoParcela(IMapaConfigEmpreendimentoTipoParcela dados);

        /// <summary>
        /// These checks return int except ChecarQuadraTorreTransmitido, which returns a bool.
        /// </summary>
        int ChecarRegistroRecebiveisEmpreendimento(int numMapa);
        int ChecarRegistroQuadraTorre(long numMceqt);
        bool ChecarQuadraTorreTransmitido(long numMceqt);
        /// <summary>
        /// Needs both the long map key and the company.
        /// </summary>
        int ChecarStatusEmpreendimento(long numMce, int empresa);

        IEnumerable<IDomicilioBancarioDto> ConsultarParametroCobranca(int empresa);

        IMapaConfigEmpreendimento CreateNewMapaConfigEmpreendimentos();
        IMapaConfigEmpreendimentoEndereco CreateNewMapaConfigEmpreendimentosEndereco();
        IMapaConfigEmpreendimentoQuadraTorre CreateNewMapaConfigEmpreendimentosQuadraTorre();
        IMapaConfigEmpreendimentoTipoParcela CreateNewMapaConfigEmpreendimentosTipoParcela();
        /// <summary>
        /// These return collections of the child types rather than single instances.
        /// </summary>
        IEnumerable<IMapaConfigEmpreendimentoQuadraTorre> CreateNewListMapaConfigEmpreendimentosQuadraTorre();
        IEnumerable<IMapaConfigEmpreendimentoTipoParcela> CreateNewListMapaConfigEmpreendimentosTipoParcela();

        IEnumerable<IParcelasDto> ConsultaParcelasDto();

	  /// <summary>
	  /// Returns a string rather than query results, unlike the Consultar methods.
	  /// </summary>
	  string MontaSqlCodigoCedente();
    }
}
