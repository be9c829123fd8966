/*
 * Records what is sent for receivables registration and reads back the data needed to build those
 * submissions. Most methods open their own SQL unit of work from UauUnitOfWorkEx.SqlNewUnitOfWork
 * and get IRegistroRecebiveisService from it. Query methods pass their arguments straight to that
 * service. Write methods ask the service for a new entity, fill it from a DTO, the caller's JSON
 * and the user name, then insert it between uow.Begin and uow.Commit. No fields are shared, so
 * each call stands alone and callers need no set order. ExecutarCalculo and AtualizarTelefone use
 * no unit of work.
 */
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.RegistroRecebiveis
{
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        /// <summary>
        /// Returns the service's string for the given mapa. The unit of work is disposed as the
        /// method returns, so the result must be fully built by the time the service call ends.
        /// </summary>
        public string ConsultarEmpreendimento(int mapa)
        {
            try
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarEmpreendimento(mapa);
                }
            }
            catch (Exception)
            {
                // Rethrows with the original stack trace, so callers get exactly what the data
                // layer raised.
                throw;
            }
        }
        /// <summary>
        /// Same pattern as ConsultarEmpreendimento, forwarding mapa to the reference lookup
        /// instead.
        /// </summary>
        public string ConsultarReferenciaEmpreendimento(int mapa)
        {
            try
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarReferenciaEmpreendimento(mapa);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Starts a parcel calculation and returns the key under which it runs. The caller keeps
        /// that key to find the results later.
        /// </summary>
        public string ExecutarCalculo(string parametro, bool valorPresente)
        {
            try
            {
                var calc = FabricaServicos.CriarInstanciaObjeto<ICalculoParcelaExecutor>();
                // Guid.ToString() gives the dashed 36-character form. Removing the dashes leaves
                // 32 hex characters, so the key has no separators.
                var guid = Guid.NewGuid().ToString().Replace("{", string.Empty).Replace("-", string.Empty);
                // Putting the current UAU user name in front makes the key user-specific. For user
                // "joao" the key is "joao" followed by the 32 hex characters.
                guid = UAUInfra.ContextoSeguranca.UsuarioUAU + guid;
                var observacao = "";
                // The start is tomorrow and the end is today, and these values go to the executor
                // exactly as set here.
                var datainicio = DateTime.Today.AddDays(1);
                var datafim = DateTime.Today;
                // The same guid is both passed in and returned, which is what ties the caller to
                // this calculation run.
                calc.CalularParcela(guid, datainicio, datafim, parametro, observacao, valorPresente);
                return guid;
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Unlike the other Gravar methods, this one builds the JSON itself from the DTO rather
        /// than taking it as a parameter.
        /// </summary>
        public void GravarDomicilioBancarioTransmitido(EnvioDomicilioBancarioDto domicilio, string usuarioLogado, int empresa, int numPcb, int codigoHttp)
        {
            try
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                    var logContrato = service.CreateNewRegistroRecebiveisDomicilioBancario();
                    // A single serialization fills all three payload columns below, so they hold
                    // identical text.
                    string jsonDomicilioBancario = JsonConvert.SerializeObject(domicilio);
                    logContrato.RefExtDomicilio_rrdb = domicilio.referenciaExterna;
                    logContrato.DataCad_rrdb = DateTime.Now;
                    logContrato.UsrCad_rrdb = usuarioLogado;
                    logContrato.Empresa_rrdb = empresa;
                    logContrato.NumPcb_rrdb = numPcb;
                    logContrato.PayloadBodyCompleto_rrdb = jsonDomicilioBancario;
                    logContrato.PayloadResponse_rrdb = jsonDomicilioBancario;
                    logContrato.PayloadBody_rrdb = jsonDomicilioBancario;
                    logContrato.TipoOperacao_rrdb = domicilio.tipoOperacao;
                    // Begin is called only after the entity is fully populated, which keeps the
                    // transaction down to the single insert.
                    uow.Begin();
                    service.InserirRegistroRecebiveisDomicilioBancario(logContrato);
                    uow.Commit();
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Inserts one project log row whose status is derived from tipoOperacao. The payload
        /// columns all store jsonEmpreendimento as the caller supplied it.
        /// </summary>
        public void GravarEmpreendimentoTransmitido(EnvioEmpreendimentoDto empreendimento, string jsonEmpreendimento, string usuarioLogado)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                var log = service.CreateNewRegistroRecebiveisEmpreendimento();
                log.RefExtEmpreendimento_rre = empreendimento.referenciaExternaProjeto;
                log.DataCad_rre = DateTime.Now;
                log.UsrCad_rre = usuarioLogado;

                // Maps the operation code to a status with a case-sensitive comparison. "C" gives
                // NaoIniciada, "F" and "A" give AguardandoConclusao, and "I" gives
                // FinalizadaSucesso. Anything else, including null or lowercase "c", falls back to
                // NaoIniciada.
                if (empreendimento.tipoOperacao == "C")
                    log.Status_rre = (byte)StatusTransmissaoRegistroRecebiveis.OperacaoNaoIniciada;
                else if (empreendimento.tipoOperacao == "F")
                    log.Status_rre = (byte)StatusTransmissaoRegistroRecebiveis.OperacaoAguardandoConclusao;
                else if (empreendimento.tipoOperacao == "I")
                    log.Status_rre = (byte)StatusTransmissaoRegistroRecebiveis.OperacaoFinalizadaSucesso;
                else if (empreendimento.tipoOperacao == "A")
                    log.Status_rre = (byte)StatusTransmissaoRegistroRecebiveis.OperacaoAguardandoConclusao;
                else
                    log.Status_rre = (byte)StatusTransmissaoRegistroRecebiveis.OperacaoNaoIniciada;

                // Links the log row to the project configuration id carried in the DTO.
                log.NumMapaConfigEmp_rre = empreendimento.idConfigEmpreendimento;
                log.PayloadBody_rre = jsonEmpreendimento;
                log.PayloadResponse_rre = jsonEmpreendimento;
                log.TipoOperacao_rre = empreendimento.tipoOperacao;
                log.PayloadBodyCompleto_rre = jsonEmpreendimento;
                // Insert and commit run in one transaction. If the insert throws, Commit is
                // skipped and disposing the unit of work ends it.
                uow.Begin();
                service.InserirRegistroRecebiveisEmpreendimento(log);
                uow.Commit();
            }
        }
        /// <summary>
        /// Logs a tower or block submission, keyed by the DTO's IdEmpreendimento and
        /// referenciaExternaProjeto. The JSON comes from the caller.
        /// </summary>
        public void GravarQuadraTorreTransmitidos(EnvioQuadraTorreDto quadraTorre, string jsonQuadraTorre, string usuarioLogado)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                var log = service.CreateNewRegistroRecebiveisQuadraTorre();
                log.DataCad_rrqt = DateTime.Now;
                log.UsrCad_rrqt = usuarioLogado;
                log.PayloadBody_rrqt = jsonQuadraTorre;
                log.PayloadResponse_rrqt = jsonQuadraTorre;
                log.TipoOperacao_rrqt = quadraTorre.tipoOperacao;
                log.NumQTEmpreendimento_rrqt = quadraTorre.IdEmpreendimento;
                log.RefExtEmpreendimento_rrqt = quadraTorre.referenciaExternaProjeto;
                log.PayloadBodyCompleto_rrpt = jsonQuadraTorre;
                uow.Begin();
                service.InserirRegistroRecebiveisQuadraTorre(log);
                uow.Commit();
            }
        }
        /// <summary>
        /// Logs one unit submission, identified by the empresa, produto and personalizacao taken
        /// from the DTO.
        /// </summary>
        public void GravarUnidadesTransmitidas(EnvioUnidadeEmpreendimentoDto unidade, string jsonUnidades, string usuarioLogado)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                var log = service.CreateNewRegistroRecebiveisUnidade();
                log.DataCad_rru = DateTime.Now;
                log.UsrCad_rru = usuarioLogado;
                log.EmpresaUnid_rru = unidade.empresa;
                log.NumProdUnid_rru = unidade.produto;
                log.NumPerUnid_rru = unidade.personalizacao;
                log.PayloadBody_rru = jsonUnidades;
                log.PayloadResponse_rru = jsonUnidades;
                log.TipoOperacao_rru = unidade.tipoOperacao;
                log.RefExtEmpreendimento_rru = unidade.referenciaExternaProjeto;
                log.PayloadBodyCompleto_rru = jsonUnidades;
                uow.Begin();
                service.InserirRegistroRecebiveisUnidade(log);
                uow.Commit();
            }
        }
        /// <summary>
        /// Logs a sales contract submission, identified by empresa, obra and venda.
        /// </summary>
        public void GravarContratoTransmitido(EnvioContratoVendaDto contrato, string jsonContrato, string usuarioLogado, int numhistVenda = 0)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                var log = service.CreateNewRegistroRecebiveisContrato();

                log.RefExtEmpreendimento_rrc = contrato.referenciaExternaProjeto;
                log.RefExtContrato_rrc = contrato.referenciaExternaContrato;
                log.DataCad_rrc = DateTime.Now;
                log.UserCad_rrc = usuarioLogado;
                log.TipoOperacao_rrc = contrato.tipoOperacao;
                log.PayloadBody_rrc = jsonContrato;
                log.PayloadResponse_rrc = jsonContrato;
                log.PayloadBodyCompleto_rrc = jsonContrato;
                log.Empresa_rrc = contrato.empresa;
                log.Obra_rrc = contrato.obra;
                log.NumVenda_rrc = contrato.venda;
                // The default of 0 means "no history number", so the column is set only when a
                // real value is passed.
                if (numhistVenda != 0) { log.NumVendaHist_rrc = numhistVenda; }
                uow.Begin();
                service.InserirRegistroRecebiveisContrato(log);
                uow.Commit();
            }
        }
        /// <summary>
        /// Writes one log row for a whole batch of parcels and takes the operation and references
        /// from the first item only. An empty list makes First() throw InvalidOperationException
        /// before anything is inserted.
        /// </summary>
        public void GravarParcelasContratoTransmitidos(List<EnvioParcelaContratoDto> parcelaContrato, string jsonParcelaContrato, string usuarioLogado)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                var log = service.CreateNewRegistroRecebiveisParcelasContrato();
                log.DataCad_rpc = DateTime.Now;
                log.UserCad_rpc = usuarioLogado;
                log.PayloadBody_rpc = jsonParcelaContrato;
                log.PayloadResponse_rpc = jsonParcelaContrato;
                log.TipoOperacao_rpc = parcelaContrato.First().tipoOperacao;
                log.RefExtEmpreendimento_rpc = parcelaContrato.First().referenciaExternaProjeto;
                log.RefExtContrato_rpc = parcelaContrato.First().referenciaExternaContrato;
                log.PayloadBodyCompleto_rpc = jsonParcelaContrato;
                uow.Begin();
                service.InserirRegistroRecebiveisParcelasContrato(log);
                uow.Commit();
            }
        }
        /// <summary>
        /// Logs a borrower submission, keyed by codPes.
        /// </summary>
        public void GravarMutuarioTransmitido(EnvioMutuarioDto mutuario, string jsonMutuario, string usuarioLogado)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                var log = service.CreateNewRegistroRecebiveisMutuario();
                log.DataCad_rrm = DateTime.Now;
                log.UserCad_rrm = usuarioLogado;
                log.PayloadBody_rrm = jsonMutuario;
                log.PayloadBodyCompleto_rrm = jsonMutuario;
                log.PayloadResponse_rrm = jsonMutuario;
                log.TipoOperacao_rrm = mutuario.tipoOperacao;
                log.CodPes_rrm = mutuario.codPes;
                uow.Begin();
                service.InserirRegistroRecebiveisMutuario(log);
                uow.Commit();
            }
        }
        /// <summary>
        /// Logs a borrower contact submission. The contact id is stored as the external reference
        /// next to codPes.
        /// </summary>
        public void GravarMutuarioContatoTransmitido(EnvioContatoMutuarioDto mutuario, string jsonMutuario, string usuarioLogado)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                var log = service.CreateNewRegistroRecebiveisMutuarioContato();
                log.DataCad_rrmc = DateTime.Now;
                log.RefExtContato_rrmc = mutuario.idContato;
                log.UserCad_rrmc = usuarioLogado;
                log.PayloadBody_rrmc = jsonMutuario;
                log.PayloadResponse_rrmc = jsonMutuario;
                log.TipoOperacao_rrmc = mutuario.tipoOperacao;
                log.CodPes_rrmc = mutuario.codPes;
                uow.Begin();
                service.InserirRegistroRecebiveisMutuarioContato(log);
                uow.Commit();
            }
        }

        /// <summary>
        /// Logs borrower–contract links inside one transaction, so either all inserts are committed
        /// or none are. An empty list commits without inserting anything.
        /// </summary>
        public void GravarMutuarioVinculoContratoTransmitido(List<EnvioVinculoMutuarioContratoDto> mutuario, string jsonMutuario, string usuarioLogado)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                // One entity instance is created before the loop and its fields are overwritten on
                // every pass.
                var log = service.CreateNewRegistroRecebiveisMutuarioVinculoContrato();
                uow.Begin();
                // Every iteration stores the same full jsonMutuario as payload and changes only
                // the references and codPes per item.
                foreach (var item in mutuario)
                {
                    log.DataCad_rrvcm = DateTime.Now;
                    log.RefExtContrato_rrvcm = item.referenciaExternaContrato;
                    log.RefExtEmpreendimento_rrvcm = item.referenciaExternaProjeto;
                    log.UserCad_rrvcm = usuarioLogado;
                    log.PayloadBody_rrvcm = jsonMutuario;
                    log.PayloadResponse_rrvcm = jsonMutuario;
                    log.CodPes_rrvcm = item.codPes;
                    service.InserirRegistroRecebiveisMutuarioVinculoContrato(log);
                }

                uow.Commit();
            }
        }
        /// <summary>
        /// Writes a generic log row. The external reference comes from recebivel.ToString(), and
        /// categoria, status and tipo are stored exactly as the caller passes them.
        /// </summary>
        public void GravarLogEmpreendimentoAtualizado<T>(T recebivel, string jsonEmpreendimento, string jsonResponse, string motivoFalha, string usuarioLogado, byte categoria, byte status, byte tipo)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                var log = service.CreateNewRegistroRecebiveisLog();
                // A null recebivel throws NullReferenceException at the ToString call. An empty
                // string is stored as "".
                log.RefExtEmpreendimento_rrl = string.IsNullOrEmpty(recebivel.ToString()) ? "" : recebivel.ToString();
                log.Categoria_rrl = categoria;
                log.Status_rrl = status;
                log.Tipo_rrl = tipo;
                log.DataGeracao_rrl = DateTime.Now;
                log.UsrGeracao_rrl = usuarioLogado;
                // Generation and transmission get the same user, and timestamps taken moments
                // apart, because both are recorded at logging time.
                log.DataTransmissao_rrl = DateTime.Now;
                log.UsrTransmissao_rrl = usuarioLogado;
                log.MotivoFalha_rrl = motivoFalha;
                log.PayloadBody_rrl = jsonEmpreendimento;
                log.PayloadResponse_rrl = jsonResponse;
                // The event identifier is always stored as 1 by this method.
                log.IdentificadorEvento_rrl = 1;
                uow.Begin();
                service.InserirRegistroRecebiveisLog(log);
                uow.Commit();
            }
        }

        /// <summary>
        /// Single-parcel version of GravarParcelasContratoTransmitidos, writing the same entity
        /// type but from one ParcelaCercDto, so there is no First() lookup.
        /// </summary>
        public void GravarParcelasAtualizadas(ParcelaCercDto parcelaContrato, string jsonParcelaContrato, string usuarioLogado)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>();
                var log = service.CreateNewRegistroRecebiveisParcelasContrato();
                log.DataCad_rpc = DateTime.Now;
                log.UserCad_rpc = usuarioLogado;
                log.PayloadBody_rpc = jsonParcelaContrato;
                log.PayloadResponse_rpc = jsonParcelaContrato;
                log.TipoOperacao_rpc = parcelaContrato.tipoOperacao;
                log.RefExtEmpreendimento_rpc = parcelaContrato.referenciaExternaProjeto;
                log.RefExtContrato_rpc = parcelaContrato.referenciaExternaContrato;
                log.PayloadBodyCompleto_rpc = jsonParcelaContrato;
                uow.Begin();
                service.InserirRegistroRecebiveisParcelasContrato(log);
                uow.Commit();
            }
        }
        /// <summary>
        /// Forwards numQt to the service and returns its sequence as is.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisQuadraTorre> ConsultarRegistroRecebiveisQuadraTorre(long numQt)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarRegistroRecebiveisQuadraTorre(numQt);
            }
        }
        /// <summary>
        /// The delete runs inside Begin and Commit, so it is applied only if Commit is reached.
        /// </summary>
        public void DeleteRegistroRecebiveisQuadraTorre(IRegistroRecebiveisQuadraTorre obj)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                uow.Begin();
                uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().DeleteRegistroRecebiveisQuadraTorre(obj);
                uow.Commit();
            }
        }
        /// <summary>
        /// Overload that looks up contracts by mapa.
        /// </summary>
        public IEnumerable<IContratoDto> ConsultarRegistroRecebiveisContratoDto(int mapa)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarRegistroRecebiveisContrato(mapa);
            }
        }
        /// <summary>
        /// Overload that passes ListaVendas through as one string. Any parsing of it happens in the
        /// service.
        /// </summary>
        public IEnumerable<IContratoDto> ConsultarRegistroRecebiveisContratoDto(string ListaVendas)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarRegistroRecebiveisContrato(ListaVendas);
            }
        }
        /// <summary>
        /// The two table-name arguments are passed unchanged to the service's parcel query.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisParcelaContratoDto> ConsultarParcelasContrato(int Empresa, string Obra, int NumeroVenda, string tabValCalculado, string tabValAntecipado)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarRegistroRecebiveisParcelaContrato(Empresa, Obra, NumeroVenda, tabValCalculado, tabValAntecipado);
            }
        }
        /// <summary>
        /// Looks up borrowers by company, work site and sale number.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisMutuarioDto> ConsultarMutuario(int Empresa, string Obra, int NumeroVenda)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarRegistroRecebiveisMutuario(Empresa, Obra, NumeroVenda);
            }
        }
        /// <summary>
        /// Phone and e-mail lookups share one result type and differ only in which service query
        /// they call.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisMutuarioContatoDto> ConsultarMutuarioContatoTelefone(int pessoa)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarTelefoneMutuario(pessoa);
            }
        }
        public IEnumerable<IRegistroRecebiveisMutuarioContatoDto> ConsultarMutuarioContatoEmail(int pessoa)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarEmailMutuario(pessoa);
            }
        }
        /// <summary>
        /// Narrows the borrower–contract link query to one person within the given sale.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisMutuarioVinculoContratoDto> ConsultarMutuarioVinculoContrato(int Empresa, string Obra, int NumeroVenda, int pessoa)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarVinculoMutuarioContrato(Empresa, Obra, NumeroVenda, pessoa);
            }
        }
        /// <summary>
        /// Looks up unit area data by the project's external reference.
        /// </summary>
        public IEnumerable<IContratoUnidadeM2> ConsultarUnidadeM2(string refExternaEmpreendimento)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarUnidadeM2(refExternaEmpreendimento);
            }
        }

        /// <summary>
        /// Adds the "55" prefix only for the two national landline types. For example, "1134567890"
        /// with "Telefone fixo Comercial Nacional" becomes "551134567890". Any other tipoContato,
        /// including null, returns telefone unchanged. A null telefone with a landline type returns
        /// just "55".
        /// </summary>
        public string AtualizarTelefone(string telefone, string tipoContato)
        {
            // The match is exact and case-sensitive on the full description text.
            if (tipoContato == "Telefone fixo Residencial Nacional" || tipoContato == "Telefone fixo Comercial Nacional")
            {
                return "55" + telefone;
            }
            else
            {
                return telefone;
            }
        }

        /// <summary>
        /// Unlike the other queries here, this one runs its read inside Begin and Commit.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisMutuarioContato> ConsultarContatoEnviado(int codPessoa)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                uow.Begin();
                var result = uow.NewService<Dal.Contracts.Services.IRegistroRecebiveisService>().ConsultarContatoEnviado(codPessoa);
                uow.Commit();
                return result;
            }
        }
    }
}
