/*
 * Exposes digital-document queries as lists of generic key/description models and collects
 * per-process settings for the signing integration. The constructor creates two domain objects.
 * One supplies the rows for sales, rights assignments, rescissions, renegotiations, people and
 * payment processes. The other supplies the configuration key names and raises progress events,
 * which this service relays through its own Executando event. Each query builds T through
 * Activator and fills it with a fixed pipe-separated header and the matching pipe-separated
 * values, so callers can show composite keys without knowing the row types.
 */
using Talledex.UAU.AppService.Core.Helpers;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces;
using Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign;
using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.SeniorSign;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;
using EnvelopesServiceBase = Talledex.UAU.AppService.Core.AppInicialize.ServicesBase;
using GenericoEventArgs = Talledex.UAU.AppService.Core.Helpers.GenericoEventArgs<string>;
using GenericoEventHandler = Talledex.UAU.AppService.Core.Helpers.GenericoEventHandler<string>;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais
{
    public class EnvelopesService : EnvelopesServiceBase
    {
        /// <summary>
        /// Source of every query's rows; created once per instance in the constructor.
        /// </summary>
        private IDocumentosDigitaisIntegracao dominio { get; set; }

        /// <summary>
        /// Raised once for each Executando event of the configuration domain, carrying its messages
        /// and success flag; the null-conditional call skips raising when nobody has subscribed.
        /// </summary>
        public event GenericoEventHandler Executando;

        /// <summary>
        /// Provides the key names used to index stored settings in ConsultarProcessosConfigurados,
        /// and is the only event source this service subscribes to.
        /// </summary>
        private IConfiguracao DominioConfigSeniorSign { get; set; }

        public EnvelopesService()
        {
            dominio = FabricaServicos.CriarInstanciaObjeto<IDocumentosDigitaisIntegracao>();
            DominioConfigSeniorSign = FabricaServicos.CriarInstanciaObjeto<IConfiguracao>();
            DominioConfigSeniorSign.Executando += Dominio_Executando;
        }

        private void Dominio_Executando(object sender, DocumentosDigitaisEventArgs e)
        {
            // Passes Mensagens and Sucesso through unchanged, with this service, not the domain
            // object, as sender.
            Executando?.Invoke(this, new GenericoEventArgs(e.Mensagens, e.Sucesso));
        }

        #region Métodos para consultar pelas chaves de vincularProcessoAPI

        /// <summary>
        /// Consulta as vendas do processo
        /// </summary>
        public List<T> ConsultarVendasProcesso<T>(int empresa, string obra) where T : class, IProcessoChaveDescricaoModel
        {
            return dominio.ConsultarVendasProcesso(empresa, obra).Select(x =>
            {
                // Activator.CreateInstance<T> requires T to have a public parameterless
                // constructor, because the generic constraint does not include new().
                var item = Activator.CreateInstance<T>();
                item.DescricaoChavesProcesso = "Empresa | Obra | Número da venda";
                // For a row with company 1, work OB01 and sale 25 the value is "1 | OB01 | 25",
                // aligned column by column with the header above.
                item.ValorChavesProcesso = $"{x.Empresa_ven} | {x.Obra_Ven} | {x.Num_Ven}";
                return item;
            }).ToList();
        }

        /// <summary>
        /// Consulta a cessão de direitos do processo
        /// </summary>
        public List<T> ConsultarCessaoDireitoProcesso<T>(int empresa, string obra) where T : class, IProcessoChaveDescricaoModel
        {
            return dominio.ConsultarCessaoDireitoProcesso(empresa, obra).Select(x =>
            {
                var item = Activator.CreateInstance<T>();
                item.DescricaoChavesProcesso = "Empresa | Obra | Número da venda | Num_vhist";
                item.ValorChavesProcesso = $"{x.Empresa_vhist} | {x.Obra_vhist} | {x.NumVend_vhist} | {x.Num_vhist}";
                return item;
            }).ToList();
        }

        /// <summary>
        /// Consulta o distrato do processo
        /// </summary>
        public List<T> ConsultarDistratoProcesso<T>(int empresa, string obra) where T : class, IProcessoChaveDescricaoModel
        {
            return dominio.ConsultarDistratoProcesso(empresa, obra).Select(x =>
            {
                var item = Activator.CreateInstance<T>();
                item.DescricaoChavesProcesso = "Empresa | Obra | Número da venda | NumVhist | Num_vdd";
                item.ValorChavesProcesso = $"{x.Empresa_vdd} | {x.Obra_vdd} | {x.NumVend_vdd} | {x.NumVhist_vdd} | {x.Num_vdd}";
                return item;
            }).ToList();
        }

        /// <summary>
        /// Consulta a renegociação do processo
        /// </summary>
        public List<T> ConsultarRenegociacaoProcesso<T>(int empresa, string obra) where T : class, IProcessoChaveDescricaoModel
        {
            // Renegotiation rows expose the same vhist fields as rights-assignment rows, so both
            // produce the same four-column header and value layout.
            return dominio.ConsultarRecegociacaoProcesso(empresa, obra).Select(x =>
            {
                var item = Activator.CreateInstance<T>();
                item.DescricaoChavesProcesso = "Empresa | Obra | Número da venda | Num_vhist";
                item.ValorChavesProcesso = $"{x.Empresa_vhist} | {x.Obra_vhist} | {x.NumVend_vhist} | {x.Num_vhist}";
                return item;
            }).ToList();
        }

        /// <summary>
        /// Consulta as pessoas do processo
        /// </summary>
        public List<T> ConsultarPessoasProcesso<T>() where T : class, IProcessoChaveDescricaoModel
        {
            // This query takes no company or work filter, unlike the other key queries.
            return dominio.ConsultarPessoasProcesso().Select(x =>
            {
                var item = Activator.CreateInstance<T>();
                item.DescricaoChavesProcesso = "Código | Nome | CPF/CNPJ";
                item.ValorChavesProcesso = $"{x.Cod_pes} | {x.Nome_pes} | {x.Cpf_pes}";
                return item;
            }).ToList();
        }

        /// <summary>
        /// Consulta os dados do processo de pagamento
        /// </summary>
        public List<T> ConsultarDadosProcPagamentoProcesso<T>(int empresa, string obra) where T : class, IProcessoChaveDescricaoModel
        {
            return dominio.ConsultarDadosProcPagamentoProcesso(empresa, obra).Select(x =>
            {
                var item = Activator.CreateInstance<T>();
                item.DescricaoChavesProcesso = "Empresa | Obra | Número do Processo";
                item.ValorChavesProcesso = $"{x.Empresa_dproc} | {x.Obra_dproc} | {x.NumProc_dproc}";
                return item;
            }).ToList();
        }

        #endregion

        /// <summary>
        /// Consulta os processos configurados, independenteme de permissão
        /// </summary>
        public List<T> ConsultarProcessosConfigurados<T>(List<int> processosSemPerm) where T : class, IOpcoesAvancadasModel
        {
            // The ids are flattened to one comma-separated string before the domain call; for
            // example [3, 7] becomes "3,7".
            var processPerm = string.Join(",", processosSemPerm);
            var ret = dominio.ConsultarProcessosConfigurados(processPerm);

            var response = new List<T>();

            // One candidate entry per TipoProcesso member, mapping its integer value to the text
            // from GetDescricaoStatus.
            var processos = Enum.GetValues(typeof(TipoProcesso)).Cast<TipoProcesso>().ToDictionary(x => (int)x, x => x.GetDescricaoStatus());

            foreach (int processo in processos.Keys)
            {
                // Stored rows for this process, keyed by setting name; ToDictionary throws
                // ArgumentException if two rows share a name.
                var dict = ret.Where(x => x.Processo_ioa == processo).ToDictionary(x => x.NomeConfig_ioa);

                var tNew = Activator.CreateInstance<T>();
                tNew.Processo = processo;
                tNew.DescricaoProcesso = processos[processo];

                // Once any row exists for a process, all nine keys must be present, because the
                // indexer throws KeyNotFoundException for a missing one; Convert throws when a
                // stored value does not fit the target type.
                if (dict != null && dict.Count > 0)
                {
                    tNew.Habilitado = Convert.ToBoolean(dict[DominioConfigSeniorSign.KeyHabilitado].ValorConfig_ioa);
                    tNew.CancelarEnvelopeEnvio = Convert.ToBoolean(dict[DominioConfigSeniorSign.KeyCancel].ValorConfig_ioa);
                    tNew.VizualizacaoObrigatoria = Convert.ToBoolean(dict[DominioConfigSeniorSign.KeyViewer].ValorConfig_ioa);
                    tNew.Geolocalizacao = Convert.ToByte(dict[DominioConfigSeniorSign.KeyAskGeolocation].ValorConfig_ioa);
                    tNew.Instrucoes = dict[DominioConfigSeniorSign.KeyInstructions].ValorConfig_ioa;
                    tNew.CaminhoPastaPadrao = dict[DominioConfigSeniorSign.KeyFolderPath].ValorConfig_ioa;
                    tNew.DiasParaNotificar = Convert.ToInt32(dict[DominioConfigSeniorSign.KeyDaysToNotify].ValorConfig_ioa);
                    tNew.DiasParaExpirar = Convert.ToInt32(dict[DominioConfigSeniorSign.KeyDaysToExpire].ValorConfig_ioa);
                    tNew.FluxoObrigatorio = Convert.ToBoolean(dict[DominioConfigSeniorSign.KeyFluxo].ValorConfig_ioa);
                }

                // A process with no stored rows is kept only if T's constructor already sets
                // Habilitado to true.
                if (tNew.Habilitado)
                {
                    response.Add(tNew);
                }
            }

            return response;
        }
    }
}
