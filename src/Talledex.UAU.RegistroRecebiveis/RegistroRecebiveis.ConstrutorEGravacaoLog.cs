/*
 * Writes one receivables registration log row per call: GravarLogRegistroRecebiveis opens its own
 * unit of work, gets the service from it, fills a new log entity from the arguments and inserts it
 * between Begin and Commit. The nested DalServicoDeAlgo runs a supplied action as soon as it is
 * constructed.
 */
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.RegistroRecebiveis.Modelos;
using Talledex.UAU.RegistroRecebiveis.Modelos.Negocio;
using System;

namespace Talledex.UAU.RegistroRecebiveis
{
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        public RegistroRecebiveis() : base("")
        {
        }

        /// <summary>
        /// A null or empty referenciaExternaEmpreendimento is stored as an empty string. Category,
        /// status and tipo are cast to byte, so their values must fit 0 to 255 to be stored
        /// unchanged; Categoria ParcelasContrato is stored as 9.
        /// </summary>
        public void GravarLogRegistroRecebiveis(string referenciaExternaEmpreendimento, string jsonEnvio, string jsonRetorno, string descricaoFalha, string usuarioLogado, CategoriaRegistroRecebiveis categoria, StatusRegistroRecebiveis status, TipoRegistroRecebiveis tipo,IdentificadorRegistroRecebiveis identificadorEvento)
        {
            try
            {
                // Abertura de transação
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // Obtém o serviço
                    var service = uow.NewService<IRegistroRecebiveisService>();

                    // Cria nova instancia da entidade
                    var registroRecebiveisLog = service.CreateNewRegistroRecebiveisLog();

                    //Campos do log 
                    registroRecebiveisLog.RefExtEmpreendimento_rrl = string.IsNullOrEmpty(referenciaExternaEmpreendimento) ? "" : referenciaExternaEmpreendimento;
                    registroRecebiveisLog.Categoria_rrl = (byte)categoria;
                    registroRecebiveisLog.Status_rrl = (byte)status;
                    registroRecebiveisLog.Tipo_rrl = (byte)tipo;
                    registroRecebiveisLog.DataGeracao_rrl = DateTime.Now;
                    registroRecebiveisLog.UsrGeracao_rrl = usuarioLogado;
                    // Only Sucesso sets transmission date and user; any other status nulls both
                    // and stores descricaoFalha instead.
                    if (status == StatusRegistroRecebiveis.Sucesso)
                    {
                        // Read from the clock again, so it can differ slightly from
                        // DataGeracao_rrl.
                        registroRecebiveisLog.DataTransmissao_rrl = DateTime.Now;
                        registroRecebiveisLog.UsrTransmissao_rrl = usuarioLogado;
                        registroRecebiveisLog.MotivoFalha_rrl = null;
                    }
                    else
                    {
                        registroRecebiveisLog.DataTransmissao_rrl = null;
                        registroRecebiveisLog.UsrTransmissao_rrl = null;
                        registroRecebiveisLog.MotivoFalha_rrl = descricaoFalha;
                    }
                    registroRecebiveisLog.PayloadBody_rrl = jsonEnvio;
                    registroRecebiveisLog.PayloadResponse_rrl = jsonRetorno;
                    registroRecebiveisLog.IdentificadorEvento_rrl = (int)identificadorEvento;

                    // Inicia a transação e insere o log
                    uow.Begin();
                    // If the insert throws, Commit is skipped; the using block disposes the unit
                    // of work and the exception is rethrown.
                    service.InserirRegistroRecebiveisLog(registroRecebiveisLog);
                    uow.Commit();
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        public class DalServicoDeAlgo
        {
            public DalServicoDeAlgo(Action prerequisto)
            {
                // The action runs during construction; a null action throws NullReferenceException
                // here.
                prerequisto.Invoke();
            }
        }

    }

}
