/*
 * Wraps data access for receivables registration records and turns a JSON update response into a
 * typed result. TratarRetornoUpdate fills a new T from a dictionary of values matched by property
 * name. It then reads the line number and return details from the first entry of the response
 * array stored under the instance's ToString() text. Each public method opens its own SQL unit of
 * work, gets IRegistroRecebiveisService from it, makes one service call and disposes the unit of
 * work when the using block ends. Inserts, updates and most list queries run between Begin and
 * Commit; the single-string lookups and a few others call the service without Begin.
 */
namespace Talledex.UAU.RegistroRecebiveis
{
    using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
    using Talledex.UAU.Dal.Contracts;
    using Talledex.UAU.Dal.Contracts.Services;
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.RegistroRecebiveis.Interfaces;
    using Talledex.UAU.RegistroRecebiveis.Modelos;
    using Newtonsoft.Json;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        #region [ Privates ]
        /// <summary>
        /// Builds one RetornoCerc&lt;T&gt; from two sources: the property values come from data,
        /// while linha and retorno come from the parsed response. T needs a public parameterless
        /// constructor or Activator.CreateInstance throws. Unless T overrides ToString, the lookup
        /// key is T's full type name, so the response must hold an array under that name; only its
        /// first element is read.
        /// </summary>
        private ResponseCerc<T> TratarRetornoUpdate<T>(string resposta, Dictionary<string, object> data, string refExterna)
        {
            var retornoCerc = new RetornoCerc<T>();

            // Invalid JSON throws here, before any property is copied.
            dynamic retorno = JsonConvert.DeserializeObject(resposta);

            var tipo = (T)Activator.CreateInstance(typeof(T));
            // Only properties whose name matches a key in data are touched. Keys with no matching
            // property are ignored, and unmatched properties keep the defaults from the
            // constructor.
            foreach (var prop in tipo.GetType().GetProperties())
            {
                if (data.ContainsKey(prop.Name))
                {
                    try
                    {
                        // Direct assignment succeeds only when the stored value's runtime type
                        // fits the property type; otherwise SetValue throws and the conversion
                        // below is tried.
                        prop.SetValue(tipo, data[prop.Name]);
                    }
                    catch
                    {
                        // Example: a long 5 stored for an int? property fails direct assignment.
                        // Nullable.GetUnderlyingType then yields int, and Convert.ChangeType turns
                        // 5L into an int 5, which the int? property accepts. A read-only property
                        // fails both attempts and is left unchanged.
                        try
                        {
                            // Fallback: string properties get the stored value's text, other
                            // properties get the value converted to their type. A
                            // null value stays null here. If this also fails, the property keeps
                            // its default and the error is dropped silently.
                            prop.SetValue(tipo, prop.PropertyType == typeof(string)
                                ? data[prop.Name]?.ToString()
                                : Convert.ChangeType(data[prop.Name], Nullable.GetUnderlyingType(prop.PropertyType) ?? prop.PropertyType));
                        }
                        catch
                        {
                            // Aconteceu um Erro ao fazer o parse do valor.
                        }
                    }
                }
            }

            retornoCerc.conteudo = tipo;

            // The token is turned to text and then parsed, so a JSON number 3 or a string "3" both
            // give linha 3. A missing key or an empty array throws, and non-numeric text throws
            // FormatException.
            retornoCerc.linha = int.Parse(retorno[tipo.ToString()][0].linha.ToString());

            // Calling ToString on the token yields JSON text when retorno is a nested object, and
            // the raw string when it is a JSON-encoded string. Either way, the text is passed to
            // JsonDeserializar.
            retornoCerc.retorno = JsonDeserializar<Retorno>(retorno[tipo.ToString()][0].retorno.ToString());

            // The list always holds exactly the one entry built above, and JsonRequisicao keeps
            // the unparsed response text.
            return new ResponseCerc<T> { response = new List<RetornoCerc<T>> { retornoCerc }, JsonRequisicao = resposta };
        }
        #endregion
        #region [IRegistroRecebiveis]
        /// <summary>
        /// If the service call throws, Commit is skipped and the exception leaves the using block,
        /// which still disposes the unit of work. The other write methods below follow the same
        /// Begin, call, Commit order.
        /// </summary>
        public void InserirRegistroRecebiveisUnidade(IRegistroRecebiveisUnidade obj)
        {
            using(IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                srv.InserirRegistroRecebiveisUnidade(obj);

                uow.Commit();
            }
        }


        /// <summary>
        /// Same transaction order as the insert; only the service method differs.
        /// </summary>
        public void AtualizarRegistroRecebiveisUnidade(IRegistroRecebiveisUnidade obj)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                srv.AtualizarRegistroRecebiveisUnidade(obj);

                uow.Commit();
            }
        }

        public void InserirRegistroRecebiveisDomicilioBancario(IRegistroRecebiveisDomicilioBancario obj)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                srv.InserirRegistroRecebiveisDomicilioBancario(obj);

                uow.Commit();
            }
        }

        public void AtualizarRegistroRecebiveisDomicilioBancario(IRegistroRecebiveisDomicilioBancario obj)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                srv.AtualizarRegistroRecebiveisDomicilioBancario(obj);

                uow.Commit();
            }
        }

        /// <summary>
        /// No insert counterpart for contracts is defined here; only the update path exists.
        /// </summary>
        public void AtualizarRegistroRecebiveisContrato(IRegistroRecebiveisContrato obj)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                srv.AtualizarRegistroRecebiveisContrato(obj);

                uow.Commit();
            }
        }

        /// <summary>
        /// The catch rethrows with a bare throw, so the original exception and stack trace pass
        /// through unchanged. No Begin is called, and the sequence is returned as the service gives
        /// it, without being materialized here.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarEmpreendimentoTransmitido(int mapa)
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var srv = uow.NewService<IRegistroRecebiveisService>();

                    return srv.ConsultarEmpreendimentoTransmitido(mapa);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// The read runs inside Begin and Commit, and the result is returned only after Commit,
        /// still within the using block.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarDomicilioTransmitido(int mapa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                var retorno = srv.ConsultarDomicilioTransmitido(mapa);

                uow.Commit();

                return retorno;
            }
        }

        public IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarQuadraTorreTransmitido(int mapa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                var retorno = srv.ConsultarQuadraTorreTransmitido(mapa);

                uow.Commit();

                return retorno;
            }
        }

        /// <summary>
        /// Delegates to the service's ConsultarUnidadeTransmitido, with the same Begin and Commit
        /// wrapping as the other transmitted-record queries.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarUnidadesTransmitido(int mapa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                var retorno = srv.ConsultarUnidadeTransmitido(mapa);

                uow.Commit();

                return retorno;
            }
        }

        public IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarContratoTransmitido(int mapa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                var retorno = srv.ConsultarContratoTransmitido(mapa);

                uow.Commit();

                return retorno;
            }
        }

        /// <summary>
        /// Filters by an external reference string instead of the map id used by the queries above.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarParcelaContratoTransmitido(string refExternaEmpreendimento)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                uow.Begin();

                var retorno = srv.ConsultarParcelaContratoTransmitido(refExternaEmpreendimento);

                uow.Commit();

                return retorno;
            }
        }

        /// <summary>
        /// Unlike the neighbouring transmitted-record queries, this one calls the service without
        /// Begin or Commit.
        /// </summary>
        public IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarMutuarioTransmitido(string refExternaContrato)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();

                var retorno = srv.ConsultarMutuarioTransmitido(refExternaContrato);

                return retorno;
            }
        }

        /// <summary>
        /// Same rethrow-only try/catch as ConsultarEmpreendimentoTransmitido, with no transaction
        /// around the lookup.
        /// </summary>
        public string ConsultarRefExternaQuadraTorre(int mapa)
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var srv = uow.NewService<IRegistroRecebiveisService>();

                   return srv.ConsultarRefExternaQuadraTorre(mapa);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Takes company, work and sale number together with the map id; the lookup is delegated
        /// unchanged.
        /// </summary>
        public string ConsultarParcelaContrato(int mapa, int empresa, string obra, int numVenda)
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var srv = uow.NewService<IRegistroRecebiveisService>();

                    return srv.ConsultarParcelaContrato(mapa, empresa, obra, numVenda);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// This and the following string lookups call the service directly, with no Begin, Commit
        /// or catch.
        /// </summary>
        public string ConsultarUnidade(int mapa, int empresa, int produto, int personalizacao)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                
                return srv.ConsultarUnidade(mapa, empresa, produto, personalizacao);
            }            
        }

        public string ConsultarContrato(int mapa, int empresa, string obra, int numVenda)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();

                return srv.ConsultarContrato(mapa, empresa, obra, numVenda);
            }
        }

        public string ConsultarMutuario(int pessoa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();

                return srv.ConsultarMutuario(pessoa);
            }
        }

        public string ConsultarMutuarioContato(int pessoa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();

                return srv.ConsultarMutuarioContato(pessoa);
            }
        }

        /// <summary>
        /// Both the person id and the contract's external reference are passed straight to the
        /// service.
        /// </summary>
        public string ConsultarVinculoContratoMutuario(int pessoa, string refExternaContrato)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();

                return srv.ConsultarVinculoContratoMutuario(pessoa, refExternaContrato);
            }
        }

        /// <summary>
        /// ToList materializes the projects before the using block disposes the unit of work, so
        /// the caller gets a filled list.
        /// </summary>
        public List<IMapaProjeto> GetProjetosNaoTransmitidos()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                
                return srv.GetProjetosNaoTransmitidos().ToList();
            }
        }

        /// <summary>
        /// Begin is called before the service is created here, the reverse of the order in the
        /// other transactional methods.
        /// </summary>
        public IMapaProjeto GetProjeto(int idMapa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                uow.Begin();

                var srv = uow.NewService<IRegistroRecebiveisService>();

                var ret = srv.GetProjetoById(idMapa);
                uow.Commit();

                return ret;
            }
        }

        /// <summary>
        /// Returns the single DTO from the service without a transaction.
        /// </summary>
        public IDomicilioBancarioDto ConsultaDomicilioObj(int mapa)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var srv = uow.NewService<IRegistroRecebiveisService>();
                
                return srv.ConsultaDomicilioObj(mapa);
            }
        }
        #endregion
    }
}
