/*
 * Filters a construction site's sent negativation records and resolves the inclusion and discharge
 * rules recorded for each one. It also performs a manual discharge that closes a record and
 * deletes its pending control rows. ConsultarParcelasEnviadas narrows the repository result with
 * optional filters, then reads each record's JSON tracking text to fill in rule ids and
 * descriptions. ExecutarBaixa updates the record inside its own transaction and calls
 * BaixarManualmenteControle with novaInstancia true, so the control cleanup runs in a separate
 * unit of work. Each public method opens its own unit of work and disposes it through a using
 * block.
 */
using Talledex.UAU.ConfigInadimplencia.DTOs;
using Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ConfigInadimplencia.Gerenciamento
{
    public partial class InadimplenciaService : IInadimplenciaService
    {
        /// <summary>
        /// status and integradores must not be null because their Length is read directly, while an
        /// empty array means no filter on that field; titulares and tipoTitular may also be null.
        /// Each filter is an inner Join, so a duplicate value repeats the matching rows: status {1,
        /// 1} returns every status-1 record twice.
        /// </summary>
        public IEnumerable<ISPCSerasaDto> ConsultarParcelasEnviadas(string empObra,
            sbyte[] status, byte[] integradores, int[] titulares = null, byte[] tipoTitular = null)
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IRegrasInadimplenciaService repositorio = uow.NewService<IRegrasInadimplenciaService>();

                    IEnumerable<ISPCSerasaDto> titularesEnviados = repositorio.ConsultarTitularesEnviadosSPC(empObra);

                    if (status.Length > 0)
                    {
                        // This keeps only records whose Status_spc appears in status and drops the
                        // rest.
                        titularesEnviados = titularesEnviados.Join
                    (
                        status.ToList(),
                        p => p.Status_spc,
                        stts => stts,
                        (p, stts) => p
                    );
                    }

                    if (integradores.Length > 0)
                    {
                        titularesEnviados = titularesEnviados.Join
                    (
                        integradores.ToList(),
                        p => p.EnviadoPara_spc,
                        spc => spc,
                        (p, spc) => p
                    );
                    }

                    // The holder code and holder type filters apply only when their arrays are
                    // non-null and non-empty.
                    if (titulares != null && titulares.Length > 0)
                    {
                        titularesEnviados = titularesEnviados.Join
                         (
                             titulares.ToList(),
                             p => p.CodPes_spc,
                             t => t,
                             (p, t) => p
                         );
                    }

                    if (tipoTitular != null && tipoTitular.Length > 0)
                    {
                        titularesEnviados = titularesEnviados.Join
                        (
                            tipoTitular.ToList(),
                            p => p.Tipo_pes,
                            tp => tp,
                            (p, tp) => p
                        );
                    }

                    // The rule fields use sentinel values: -1 means the tracking text or that part
                    // of it is missing. 0 means the part exists but its IdRegra is not positive.
                    // Any other value is the Id_rin of the rule found in the repository.
                    titularesEnviados.ToList().ForEach(parcela =>
                    {
                        if (!string.IsNullOrEmpty(parcela.RastreioEnvio_spc))
                        {
                            RastreioEnvioParcelaDTO envioParcelaSpc = new RastreioEnvioParcelaDTO();

                            // The tracking text is JSON for RastreioEnvioParcelaDTO with optional
                            // Baixa and Inclusao parts. Malformed JSON makes JsonConvert throw,
                            // and the exception leaves the method through the outer rethrow.
                            envioParcelaSpc = JsonConvert.DeserializeObject<RastreioEnvioParcelaDTO>(parcela.RastreioEnvio_spc);

                            if (envioParcelaSpc != null && envioParcelaSpc.Baixa != null)
                            {
                                if (envioParcelaSpc.Baixa.IdRegra > 0)
                                {
                                    IRegrasInadimplencia regrasConfig = FabricaServicos
                                        .CriarInstanciaObjeto<IRegrasInadimplencia>();

                                    // If no rule is found, IdRegraBaixa and DescricaoRegraBaixa
                                    // keep whatever values the record already had.
                                    regrasConfig = repositorio.ConsultarRegraInadimplencia(envioParcelaSpc.Baixa.IdRegra);

                                    if (regrasConfig != null)
                                    {
                                        parcela.IdRegraBaixa = regrasConfig.Id_rin;
                                        parcela.DescricaoRegraBaixa = regrasConfig.DescRegraInad_rin;
                                    }
                                }
                                else
                                {
                                    parcela.IdRegraBaixa = 0;
                                }
                            }
                            else
                            {
                                parcela.IdRegraBaixa = -1;
                            }

                            if (envioParcelaSpc != null && envioParcelaSpc.Inclusao != null)
                            {
                                if (envioParcelaSpc.Inclusao.IdRegra > 0)
                                {
                                    IRegrasInadimplencia regrasConfig = FabricaServicos
                                        .CriarInstanciaObjeto<IRegrasInadimplencia>();

                                    regrasConfig = repositorio.ConsultarRegraInadimplencia(envioParcelaSpc.Inclusao.IdRegra);

                                    if (regrasConfig != null)
                                    {
                                        // Unlike the discharge branch, this copies the id only
                                        // when it is positive and the description only when it is
                                        // non-empty.
                                        if (regrasConfig.Id_rin > 0)
                                        {
                                            parcela.IdRegraInclusao = regrasConfig.Id_rin;
                                        }

                                        if (!string.IsNullOrEmpty(regrasConfig.DescRegraInad_rin))
                                        {
                                            parcela.DescricaoRegraInclusao = regrasConfig.DescRegraInad_rin;
                                        }
                                    }
                                }
                                else
                                {
                                    parcela.IdRegraInclusao = 0;
                                }
                            }
                            else
                            {
                                parcela.IdRegraInclusao = -1;
                                // This return exits only the current lambda call, so ForEach
                                // continues with the next record, as a continue would in a loop.
                                return;
                            }
                        }
                        else
                        {
                            // With no tracking text at all, both rule ids become -1. For example,
                            // an empty RastreioEnvio_spc yields IdRegraInclusao = -1 and
                            // IdRegraBaixa = -1.
                            parcela.IdRegraInclusao = -1;
                            parcela.IdRegraBaixa = -1;
                        }
                    });

                    return titularesEnviados;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// The outcome is reported mostly through messages. The bool value is set to false at the
        /// start and is not changed afterwards in this method, and exceptions inside the inner try
        /// become an Erro message instead of propagating.
        /// </summary>
        public IResultValue<bool> ExecutarBaixa(int id)
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IRegrasInadimplenciaService repositorio = uow.NewService<IRegrasInadimplenciaService>();
                    IResultCreate<bool> resultado = ResultValueEx.NewResultValue<bool>();
                    resultado.AddResultValid(false);

                    // This gives negativacao a non-null value before the lookup, so the catch
                    // block can still read NumParc_spc if ConsultarNegativacaoPorId throws.
                    ISPCSerasa negativacao = CreateNew();

                    try
                    {
                        negativacao = repositorio.ConsultarNegativacaoPorId(id);

                        // A Num_spc of 0 counts as "not found", just like null, and returns a
                        // warning before any transaction is opened.
                        if (negativacao == null || negativacao.Num_spc == 0)
                        {
                            resultado.AddMessage("Parcela não encontrada para baixa manual.", StatusPendencia.Aviso);
                            return resultado;
                        }

                        uow.Begin();

                        // Status 2 marks the record as discharged, together with the current time
                        // and the logged-in UAU user.
                        negativacao.Status_spc = 2;
                        negativacao.DataBaixa_spc = DateTime.Now;
                        negativacao.UsrBaixa_spc = ContextoSeguranca.UsuarioUAU;

                        IResultValue<bool> res = repositorio.BaixarManualmente(negativacao);

                        // novaInstancia is passed as true, so the control removal runs in a unit
                        // of work from SqlNewUnitOfWork(true) while this transaction is open. Per
                        // that method's own note, a true value is meant for calls from inside
                        // another unit of work.
                        BaixarManualmenteControle(negativacao.Empresa_spc, negativacao.Obra_spc, negativacao.NumVen_spc,
                            negativacao.NumParc_spc, negativacao.NumParcGer_spc, negativacao.TipoPar_spc, true);

                        uow.Commit();

                        // The repository's messages are joined with newlines and reported as Aviso
                        // when its Content is true and as Erro otherwise.
                        resultado.AddMessage(res.GetMessages("\n"), (res.Content ? StatusPendencia.Aviso : StatusPendencia.Erro));
                    }
                    catch (Exception e)
                    {
                        // If the lookup threw, the installment number shown here comes from the
                        // CreateNew instance, not from a stored record.
                        resultado.AddMessage($"Erro durante a baixa manual da parcela {negativacao.NumParc_spc}: {e.Message}", StatusPendencia.Erro);
                    }

                    return resultado;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Método para baixar um registro da tabela de controle.
        /// </summary>
        /// <param name="novaInstancia">usar true quando for chamar esse método dentro de um outro UnitOfWork para não dar dead lock!</param>
        public void BaixarManualmenteControle(short empresa, string obra, int venda, int numParc, int numParcGer, string tipo, bool novaInstancia)
        {
            try
            {
                // The novaInstancia value is passed through to SqlNewUnitOfWork. ExecutarBaixa
                // calls this with true while its own transaction is still open.
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork(novaInstancia))
                {
                    IRegrasInadimplenciaService repositorio = uow.NewService<IRegrasInadimplenciaService>();
                    // The query matches the installment by company, site, sale, installment
                    // number, general installment number and type, and may return several control
                    // rows.
                    IEnumerable<IControleSPCSerasa> controles = repositorio.ConsultarParcelaEmProcessamento(empresa, obra, venda, numParc, numParcGer, tipo);

                    // A transaction is opened only when at least one control row exists. All
                    // matching rows are then deleted together by their Id_cspc values, and with no
                    // rows nothing is written.
                    if (controles != null && controles.Count() > 0)
                    {
                        uow.Begin();
                        repositorio.ExcluirControles(controles.Select(p => p.Id_cspc).ToArray());
                        uow.Commit();
                    }
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
