/*
 * Declares the data-access contract around IParcelas and its related records. Callers obtain new
 * objects only through the CreateNew factory methods, since interface types cannot be constructed
 * directly. Inserts return a long, and most queries, checks and deletes are keyed by a string
 * tipoParcela, which ties the related records to one parcel type. Results come back as entity
 * interfaces, as DTO sequences, or as plain strings and bools.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface ITiposParcelasService
    {
        IParcelas CreateNewParcelas();
        IParametroCobrancaObraTipoParc CreateNewParametroCobrancaObraTipoParc();
        IParcelasMeioRecebimento CreateNewParcelasMeioRecebimento();
        /// <summary>
        /// These factories return IEnumerable, which has no Add, so a caller that needs to add
        /// items must copy them into a collection of its own.
        /// </summary>
        IEnumerable<IParametroCobrancaObraTipoParc> CreateNewListParametroCobrancaObraTipoParc();
        IEnumerable<IParcelasMeioRecebimento> CreateNewListParcelasMeioRecebimento();

        IEnumerable<IParcelasCatMovFinCAPDto> Consultar();
        long InserirParcelas(IParcelas obj);
        long InserirParcelasMeioRecebimento(IParcelasMeioRecebimento obj);
        void AlterarParcelas(IParcelas obj);
        void DeletarParcelas(IParcelas obj);
        IParcelas ConsultarParcelasPorPK(string tipoParcela);
        /// <summary>
        /// The verification methods differ in result type: this one returns bool, several return
        /// string, and some return an IParcelas entity. Each result has to be read by its own
        /// convention.
        /// </summary>
        bool VerificaConsultarOcorrenciaAutomaticaParcela(string tipoParcela);
        IOcorrenciaAutomaticaParcela ConsultarOcorrenciaAutomaticaParcela(string tipoParcela);
        void DeletarOcorrenciaAutomaticaParcela(IOcorrenciaAutomaticaParcela obj);
        IParametroCobrancaObraTipoParc ConsultarParametroCobrancaObraTipoParc(string tipoParcela);
        /// <summary>
        /// Deletes by the tipoParcela string alone, while DeletarOcorrenciaAutomaticaParcela above
        /// takes the entity object.
        /// </summary>
        void DeletarParametroCobrancaObraTipoParc(string tipoParcela);
        string ConsultarConfigCapVendaEmpresa(string tipoParcela);
        void LimpaCampoConfigCapEmpresa(string tipoParcela);
        IConfigParcelasVendaAuto ConsultarConfigParcelasVendaAuto(string tipoParcela);
        string ConsultarSeTipoFoiUtilizado(string tipoParcela);
        /// <summary>
        /// categoria is a nullable byte, so a caller may pass null for it together with a
        /// tipoParcela.
        /// </summary>
        string VerificaExisteCategAtiva(byte? categoria, string tipoParcela);
        IParcelas VerificaCategAtual(string tipoParcela);
        string VerificaExisteTipoParcelaTipodefinido(string tipoParcela);
        string VerificaSeExisteTipoParcela(string tipoParcela);
        IParcelas VerificaSeAlterouTipoParcela(string tipoParcela);
        string VerificaSeAlterouDescParcela(string tipoParcela);
        IEnumerable<IParametroCobrancaTipoParcDto> ConsultarParametroCobrancaTipoParc(string tipoParcela);
        IEnumerable<IBancos> ConsultarBancoPorEmpresa(int empresaPcb);
        IEnumerable<IEmpresas> ConsultarEmpresas();
        IEnumerable<IParcelasMeioRecebimentoEmpresaObraDto> ConsultarsMeioRecebimentoEmpresaObra(string tipoParcela);
        /// <summary>
        /// Despite the PorPK name, this lookup takes an int numPmr and returns a sequence, not a
        /// single entity.
        /// </summary>
        IEnumerable<IParcelasMeioRecebimento> ConsultarParcelasMeioRecebimentoPorPK(int numPmr);
        void DeletarParcelasMeioRecebimento(string tipoParcela);
        IEnumerable<IParcelasMeioRecebimento> ConsultarParcelasMeioRecebimentoPorTipoParcela(string tipoParcela);
        IEnumerable<ICAP> ConsultarCAPs();
        IEnumerable<ICategoriasDeMovFin> ConsultarCategoriasDeMovFin();
        IEnumerable<IMeiosDeRecebimentoEmpresaObraDto> ConsultarMeiosDeRecebimentoEmpresaObraDto();
        IEnumerable<IPadraoCobrancaEmpresaObraCCorrenteDto> ConsultarPadraoCobrancaEmpresaObraCCorrente(string tipoParcela);
        /// <summary>
        /// This overload narrows the lookup by a short empresa and a string obra and returns a
        /// sequence. The single-argument overload returns one entity.
        /// </summary>
        IEnumerable<IParametroCobrancaObraTipoParc> ConsultarParametroCobrancaObraTipoParc(short empresa, string obra, string tipoParcela);
        long InserirParametroCobrancaObraTipoParc(IParametroCobrancaObraTipoParc obj);
    }
}
