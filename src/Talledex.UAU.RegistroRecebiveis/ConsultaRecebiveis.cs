/*
 * Manages the receivables-registration setup of a development identified by a map number. It
 * reads, validates and saves the general data, the address, the quadra/torre entries and the
 * parcel types through the integration service. Each public method opens its own unit with
 * UauUnitOfWorkEx.SqlNewUnitOfWork and disposes it before returning, so calls share no connection
 * or state. Writers that touch several tables call Begin and Commit on one unit so the rows are
 * written together. The integration password is kept encrypted: the save paths encrypt it with the
 * AES service and ConsultarDadosGerais decrypts it on read, so callers only see plain text.
 * Validators collect one line per failed rule and succeed only when no line was written.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.UAUEvent.Entities;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using System;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.RegistroRecebiveis.Enums;
using System.Collections.Generic;
using System.Linq;
using RestSharp;
using System.Text;
using Talledex.UAU.Helpers.Cadastrar;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Sistema.Clientes;
using Talledex.UAU.Helpers.Vendas.Parcelas;
using Talledex.UAU.Helpers.Vendas.Enums;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Newtonsoft.Json;

namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// Keeps no instance fields. Each method's result depends only on its arguments and on what the
    /// service or the database returns.
    /// </summary>
    internal class ConsultaRecebiveis : ApiBase, IConsultaRecebiveis
    {
        /// <summary>
        /// Program code checked by both ValidarPermissoes and ValidarDadosExclusao. The exclusion
        /// message in ValidarDadosExclusao repeats this literal, so the two must be changed
        /// together.
        /// </summary>
        public const string PROGRAMA_PERMISSAO = "CLMAPAIMOBILCONFIG";

        public ConsultaRecebiveis() : base("")
        {
        }

        /// <summary>
        /// Looks up the bank domicile by billing pattern and company. The service result is
        /// returned before the unit is disposed.
        /// </summary>
        public IDomicilioBancarioDto ConsultarDomicilioBancario(int padraoCobranca, int empresa)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ConsultarDomicilioBancario(padraoCobranca, empresa);

        }

        /// <summary>
        /// Overload that finds the bank domicile from the map number instead of the pattern and
        /// company pair.
        /// </summary>
        public IDomicilioBancarioDto ConsultarDomicilioBancario(int numMapa)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ConsultarDomicilioBancario(numMapa);
        }

        public IMapaConfigEmpreendimento ConsultarDadosGerais(int numMapa)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var retorno = unit.NewService<IIntegracaoCercService>().ConsultarMapaConfigEmpreendimento(numMapa);
                // Decrypts only when a row exists and it has a password. A missing row returns
                // null, and a row with a null password keeps null.
                if (retorno != null && retorno.Password_mce!= null)
                {
                    // Replaces the stored ciphertext on the returned object with plain text.
                    // Passing that object back to GravarDadosEmpreendimento or
                    // AtualizarDadosEmpreendimento encrypts it again, which completes the round
                    // trip.
                    retorno.Password_mce = DescriptografarSenhaIntegracao(retorno.Password_mce);
                }
                
                return retorno;
            }
      
        }

        public bool ValidarPermissoes(bool novoRegistro, PermissaoAcesso permissao)
        {
            // Uses ValidarPermissao with the requested access level. ValidarDadosExclusao instead
            // calls ValidarPermissaoSemAlerta with the Exclusao level.
            if (!UAUPermissao.ValidarPermissao(PROGRAMA_PERMISSAO, permissao))
                return false;

            return true;
        }

        /// <summary>
        /// Applies each rule to the general data and the CEP and writes a message line for each
        /// rule that fails; true means no line was written. It also changes the caller's object: an
        /// empty AverbacaoRegistro_mce or Averbacao_mce becomes null.
        /// </summary>
        public bool ValidarDadosEmpreendimento(IMapaConfigEmpreendimento dadosEmpreendimento, IMapaConfigEmpreendimentoEndereco dadosEndereco, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreAdicionar, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreAtualizar, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreExcluir, string cep, out string mensagens)
        {
            var sb = new StringBuilder();

            try
            {


                // Concat throws ArgumentNullException when any of the three lists is null, so
                // callers must pass empty lists rather than null.
                var dadosQuadraTorre = dadosQuadraTorreAdicionar
                .Concat(dadosQuadraTorreAtualizar)
                .Concat(dadosQuadraTorreExcluir)
                .ToList();

                // The CEP checks are exclusive: blank first, then fewer than 8 characters, then a
                // lookup. Example: "1234567" fails the length check and never reaches the
                // database. "123456789" passes it, but ConsultarEnderecoCep returns an empty list
                // for any length other than 8, so it is reported as nonexistent.
                if (string.IsNullOrEmpty(cep?.Trim()))
                {
                    sb.AppendLine("O campo CEP é obrigatório.");
                }
                else if (cep?.Count() < 8)
                {
                    sb.AppendLine("O campo CEP não está preenchido corretamente.");
                }
                else if (ConsultarEnderecoCep(cep).Count() <= 0)
                {
                    sb.AppendLine("O CEP digitado não existe.");
                }

                // Zero and negative totals both add the message.
                if (dadosEmpreendimento.TotalQuadraTorre_mce <= 0)
                {
                    sb.AppendLine("O campo Total de Quadra/Torre é obrigatório.");
                }

                if (string.IsNullOrEmpty(dadosEmpreendimento?.CnsCartorio_mce?.Trim()))
                {
                    sb.AppendLine("O campo CNS é obrigatório.");
                }
                else if (dadosEmpreendimento?.CnsCartorio_mce?.Count() != 6)
                {
                    sb.AppendLine("O campo CNS não está preenchido corretamente.");
                }

                if (string.IsNullOrEmpty(dadosEmpreendimento?.NumMatriculaImob_mce?.Trim()))
                {
                    sb.AppendLine("O campo número de matricula é obrigatório.");
                }

                // This second CEP message depends on the address city number, not on the CEP text.
                // A null dadosEndereco also adds it.
                if (dadosEndereco?.NumCidade_mcee == null)
                {
                    sb.AppendLine("O campo cep é obrigatório.");
                }

                // Zero means no billing pattern was chosen.
                if (dadosEmpreendimento != null && dadosEmpreendimento.NumPcb_mce == 0)
                {
                    sb.AppendLine("Selecione um padrão de cobrança.");
                }

                // A value of 0 means the option is marked Sim, as the messages say. That makes
                // both the RI averbação and the registration date mandatory.
                if (dadosEmpreendimento != null && dadosEmpreendimento.RegistroIncorporacao_mce == 0)
                {
                    if (string.IsNullOrEmpty(dadosEmpreendimento?.AverbacaoRegistro_mce?.Trim()))
                    {
                        {
                            sb.AppendLine("O campo Averbação - RI é obrigatório, pois a opção de Registro de Incorporação está marcado como 0-Sim.");
                        }
                    }
                    // A null date and DateTime.MinValue both count as unfilled.
                    if (dadosEmpreendimento == null || dadosEmpreendimento.DataRegistro_mce == null || dadosEmpreendimento.DataRegistro_mce == DateTime.MinValue)
                    {
                        {
                            sb.AppendLine("A data de registro de incorporação deve ser preenchida, pois a opção de Registro de Incorporação está marcado como 0-Sim.");
                        }
                    }
                }

                // Only an exactly empty string becomes null; a string of spaces is kept as it is.
                if (dadosEmpreendimento.AverbacaoRegistro_mce == "")
                {
                    dadosEmpreendimento.AverbacaoRegistro_mce = null;
                }
                // Same rule pair as the incorporation registration: a value of 0 makes both the
                // averbação and the constitution date mandatory.
                if (dadosEmpreendimento != null && dadosEmpreendimento.PatrimonioAfetacao_mce == 0)
                {
                    if (string.IsNullOrEmpty(dadosEmpreendimento?.Averbacao_mce?.Trim()))
                    {
                        {
                            sb.AppendLine("O campo Averbação é obrigatório, pois a opção de Patrimonio de Afetação está marcado como 0-Sim.");
                        }
                    }
                    if (dadosEmpreendimento == null || dadosEmpreendimento.DataConstPatAfetacao_mce == null || dadosEmpreendimento.DataConstPatAfetacao_mce == DateTime.MinValue)
                    {
                        {
                            sb.AppendLine("A data de constituição do patrimonio de afetação deve ser preenchida, pois a opção de Patrimonio de Afetação está marcado como 0-Sim.");
                        }
                    }
                }
                // Same normalisation as above: an empty Averbacao_mce is stored as null.
                if (dadosEmpreendimento.Averbacao_mce == "")
                {
                    dadosEmpreendimento.Averbacao_mce = null;
                }

                if (string.IsNullOrEmpty(dadosEmpreendimento?.Username_mce?.Trim()))
                {
                    sb.AppendLine("O campo Usuário é obrigatório.");
                }

                if (string.IsNullOrEmpty(dadosEmpreendimento?.Password_mce?.Trim()))
                {
                    sb.AppendLine("O campo Senha é obrigatório.");
                }
                // Checks the plain-text password before encryption. Values of 256 or more
                // characters add the message.
                if (dadosEmpreendimento?.Password_mce?.Count() > 255)
                {
                    sb.AppendLine("O campo Senha deve conter menos de 255 caracteres.");
                }
            }
            finally
            {
                // Assigning in finally sets mensagens on every exit from the try block. The return
                // below reads it, so success means exactly an empty message string.
                mensagens = sb.ToString();
            }

            return mensagens.Length == 0;
        }

        /// <summary>
        /// Blocks deletion when the configuration has already been sent or the user lacks exclusion
        /// permission. Both checks always run, so both messages can appear together.
        /// </summary>
        public bool ValidarDadosExclusao(int numMapa, out string mensagens)
        {

            var sb = new StringBuilder();

            try
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var numRegistroEmpreendimento = unit.NewService<IIntegracaoCercService>().ChecarRegistroRecebiveisEmpreendimento(numMapa);
                    // Any positive count from the service counts as already transmitted.
                    if (numRegistroEmpreendimento > 0)
                    {
                        sb.AppendLine("A configuração do empreendimento já foi transmitida.");
                    }

                    if (!UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, Helpers.Sistema.PermissaoAcesso.Exclusao))
                    {
                        sb.AppendLine("O usuário não possui permissão para exclusão. Programa: 'CLMAPAIMOBILCONFIG'.");
                    }



                }
            }
            finally
            {
                mensagens = sb.ToString();
            }

            return mensagens.Length == 0;
        }

        /// <summary>
        /// Loads every quadra/torre of the map and asks the service, item by item, whether it is
        /// linked to a unit. The first linked item stops the search.
        /// </summary>
        public bool ValidarQuadraTorreExclusao(int numMapa,out string mensagens)
        {
            var sb = new StringBuilder();
            try
            {
                // ConsultarQuadraTorre opens and disposes its own unit before the unit below is
                // created, so the two never overlap.
                var dados = ConsultarQuadraTorre(numMapa);
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servico = unit.NewService<IIntegracaoCercService>();

                    foreach (var item in dados)
                    {
                        if(servico.ChecarRegistroQuadraTorre(item.Num_mceqt) > 0)
                        {
                            sb.AppendLine("Quadra e torre vinculada a uma unidade.");
                            // Returning inside try still runs the finally block, so the caller
                            // gets false along with the single message.
                            return false;
                        }
                    }
                    
                }
            }
            finally
            {
                mensagens = sb.ToString();
            }
            return mensagens.Length == 0;
        }

        /// <summary>
        /// Checks one quadra/torre id and also asks whether it was transmitted. The link check runs
        /// first, so an item that is both linked and transmitted reports only the link message.
        /// </summary>
        public bool ValidarQuadraTorreExclusaoEspecifica(long numQuadraTorre, out string mensagens)
        {
            var sb = new StringBuilder();
            try
            {
                var dados = ConsultarQuadraTorreEspecifica(numQuadraTorre);
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servico = unit.NewService<IIntegracaoCercService>();

                    foreach (var item in dados)
                    {
                        if (servico.ChecarRegistroQuadraTorre(item.Num_mceqt) > 0)
                        {
                            sb.AppendLine("Quadra e torre vinculada a uma unidade.");
                            return false;
                        }

                        // A transmitted item cannot be deleted; per the message, the whole
                        // development must be inactivated before it can be sent again.
                        if (servico.ChecarQuadraTorreTransmitido(item.Num_mceqt))
                        {
                            sb.AppendLine("Esta quadra/torre está registrada em produção na CERC, portanto não é possível excluir. Após registro, é preciso inativar todo o empreendimento para poder retransmitir.");
                            return false;
                        }
                    }

                }
            }
            finally
            {
                mensagens = sb.ToString();
            }
            return mensagens.Length == 0;
        }

        public string CriptografarSenhaIntegracao(string senha)
        {
            // Gets a new cryptography service from FabricaServicos on each call and uses its AES
            // algorithm. DescriptografarSenhaIntegracao uses the same path, so stored values
            // round-trip.
            var servico = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
            var retorno = servico.AlgorithmAes.Encriptografar(senha);
            return retorno;
        }

        public string DescriptografarSenhaIntegracao (string senha)
        {
            var servico = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
            var retorno = servico.AlgorithmAes.Descriptografar(senha);
            return retorno;
        }
        /// <summary>
        /// Encrypts the password, inserts the general data to get its new key, puts that key on the
        /// address, inserts the address and commits. Both rows go in one transaction and the new
        /// key is returned.
        /// </summary>
        public long GravarDadosEmpreendimento(IMapaConfigEmpreendimento dadosEmpreendimento, IMapaConfigEmpreendimentoEndereco dadosEndereco)
        {
            long numConfigEmpreendimento = 0;
            try
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servico = unit.NewService<IIntegracaoCercService>();
                    unit.Begin();
                    // Changes the caller's object. After this line Password_mce holds ciphertext,
                    // so saving the same object again would encrypt the ciphertext.
                    dadosEmpreendimento.Password_mce = CriptografarSenhaIntegracao(dadosEmpreendimento.Password_mce);
                    numConfigEmpreendimento = servico.GravarDadosGerais(dadosEmpreendimento);
                    // The address needs the key returned by GravarDadosGerais, so these two writes
                    // cannot swap order.
                    dadosEndereco.NumConfigEmp_mcee = numConfigEmpreendimento;
                    servico.GravarDadosEndereco(dadosEndereco);
                    // If anything throws before this line, the unit is disposed without Commit
                    // being called.
                    unit.Commit();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return numConfigEmpreendimento;
        }

        /// <summary>
        /// Deletes children before parents: quadra/torre rows, then parcel types, then the address,
        /// then the general data. All of it is done in one transaction.
        /// </summary>
        public void ExcluirDadosEmpreendimento(IMapaConfigEmpreendimento dadosEmpreendimento, IMapaConfigEmpreendimentoEndereco dadosEndereco)
        {
            try
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servico = unit.NewService<IIntegracaoCercService>();
                    unit.Begin();
                    // ConsultarQuadraTorre and ConsultarTipoParcela read through their own
                    // separate units while this unit's transaction is open.
                    var dadosQuadraTorre = ConsultarQuadraTorre(dadosEmpreendimento.NumMapa_mce);
                    foreach (var item in dadosQuadraTorre)
                    {
                        servico.ExcluirDadosQuadraTorre(item);
                    }
                    var dadosTipoParcela = ConsultarTipoParcela(dadosEmpreendimento.NumMapa_mce);
                    foreach (var item in dadosTipoParcela)
                    {
                        servico.ExcluirDadosTipoParcela(item);
                    }

                    servico.ExcluirDadosEndereco(dadosEndereco);
                    servico.ExcluirDadosGerais(dadosEmpreendimento);
                    unit.Commit();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Unlike the insert path, the key comes from Num_mce already on the object, so the caller
        /// must pass a record that has been loaded.
        /// </summary>
        public long AtualizarDadosEmpreendimento(IMapaConfigEmpreendimento dadosEmpreendimento, IMapaConfigEmpreendimentoEndereco dadosEndereco)
        {
            long numConfigEmpreendimento = 0;
            try
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servico = unit.NewService<IIntegracaoCercService>();
                    unit.Begin();
                    // Encrypts in place, as in GravarDadosEmpreendimento, so the object must hold
                    // the plain-text password when it is passed in.
                    dadosEmpreendimento.Password_mce = CriptografarSenhaIntegracao(dadosEmpreendimento.Password_mce);
                    servico.AtualizarDadosGerais(dadosEmpreendimento);
                    numConfigEmpreendimento = dadosEmpreendimento.Num_mce;
                    // Links the address to the existing configuration before it is updated.
                    dadosEndereco.NumConfigEmp_mcee = numConfigEmpreendimento;
                    servico.AtualizarDadosEndereco(dadosEndereco);
                    unit.Commit();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return numConfigEmpreendimento;
        }

        /// <summary>
        /// Adds and updates quadra/torre rows under the configuration key, asks the registration
        /// component to inactivate the given entries, then handles the exclusion list. All of it
        /// runs inside one unit.
        /// </summary>
        public void GravarDadosQuadraTorre(List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreAdicionar, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreAtualizar, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreExcluir, IEnumerable<IEnvioQuadraTorreDto> dadosQuadraTorreInativar, long numConfigEmpreendimento, string usuarioLogado, int empresa, int padraoCob, int numMapa)
        {
            try
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servico = unit.NewService<IIntegracaoCercService>();
                    // InativarQuadraTorre runs after the adds and updates and before the deletes
                    // of this open transaction.
                    var registro = FabricaServicos.CriarInstanciaObjeto<IRegistroRecebiveis>();
                    unit.Begin();

                    foreach (var item in dadosQuadraTorreAdicionar)
                    {
                        item.NumConfigEmpreendimento_mceqt = numConfigEmpreendimento;
                        servico.GravarDadosQuadraTorre(item);
                        
                    }
                    foreach (var item in dadosQuadraTorreAtualizar)
                    {
                        item.NumConfigEmpreendimento_mceqt = numConfigEmpreendimento;
                        servico.AtualizarDadosQuadraTorre(item);
                    }

                    var dadosQuadraTorreInativarLista = new List<EnvioQuadraTorreDto>();
                    // Cast needs every element to be an EnvioQuadraTorreDto. Any other
                    // implementation of IEnvioQuadraTorreDto throws InvalidCastException.
                    dadosQuadraTorreInativarLista = dadosQuadraTorreInativar.Cast<EnvioQuadraTorreDto>().ToList();

                    var retornoInativar = registro.InativarQuadraTorre(dadosQuadraTorreInativarLista, usuarioLogado, empresa, padraoCob, numMapa);

                    foreach (var item in dadosQuadraTorreExcluir)
                    {
                        // An item is skipped only when its id is in the inactivation list but not
                        // in the inactivation result's Content. Example: id 7 is in the list and
                        // in the result, so it is deleted. Id 7 is in the list but missing from
                        // the result, so it is kept. Id 9 is not in the list, so it is deleted.
                        if (!retornoInativar.Content.Contains(item.Num_mceqt) || !(dadosQuadraTorreInativarLista.Select(x => x.IdEmpreendimento).ToList()).Contains(item.Num_mceqt))
                        {
                            if((dadosQuadraTorreInativarLista.Select(x => x.IdEmpreendimento).ToList()).Contains(item.Num_mceqt))
                            {
                                continue;
                            }
                        }
                        // Sets the configuration key on each row before deleting it, as the add
                        // and update paths do.
                        item.NumConfigEmpreendimento_mceqt = numConfigEmpreendimento;
                        servico.ExcluirDadosQuadraTorre(item);
                    }

                    unit.Commit();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Adds, then removes, parcel types under the configuration key in one transaction. Parcel
        /// types have no update list.
        /// </summary>
        public void GravarDadosTipoParcela(List<IMapaConfigEmpreendimentoTipoParcela> dadosTipoParcelaAdicionar, List<IMapaConfigEmpreendimentoTipoParcela> dadosTipoParcelaExcluir, long numConfigEmpreendimento)
        {
            try
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var servico = unit.NewService<IIntegracaoCercService>();
                    unit.Begin();

                    foreach (var item in dadosTipoParcelaAdicionar)
                    {
                        item.NumConfigEmpreendimento_mcep = numConfigEmpreendimento;
                        servico.GravarDadosTipoParcela(item);

                    }
                    foreach (var item in dadosTipoParcelaExcluir)
                    {
                        item.NumConfigEmpreendimento_mcep = numConfigEmpreendimento;
                        servico.ExcluirDadosTipoParcela(item);
                    }

                    unit.Commit();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public string ConsultarIdSpe(string empresa)
        {
            // A null or empty company code returns an empty string without opening a unit.
            if (!string.IsNullOrEmpty(empresa))
            {

                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    return unit.NewService<IIntegracaoCercService>().ConsultarIdSpe(empresa);
            }
            else
            {
                return string.Empty;
            }
        }
        public List<IEmpreendimentoEnderecoCepDto> ConsultarEnderecoCep(string cep)
        {

            // Only an 8-character CEP is looked up. Any other value yields an empty list, which
            // ValidarDadosEmpreendimento reports as a nonexistent CEP.
            if (cep != null && cep.Length == 8)
            {
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    return unit.NewService<IIntegracaoCercService>().ConsultarEnderecoCep(cep).ToList();
            }
            else
            {
                return new List<IEmpreendimentoEnderecoCepDto>();
            }
        }

        public IEmpreendimentoEnderecoCepDto ConsultarEnderecoCep(long numMapa)
        {
            // Map numbers below 1 return null without a query.
            if (numMapa >= 1)
            {

                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    return unit.NewService<IIntegracaoCercService>().ConsultarEnderecoCep(numMapa);
            }
            else
            {
                return null;
            }
        }
        public List<IMapaConfigEmpreendimentoQuadraTorre> ConsultarQuadraTorre(int numMapa)
        {
            // ToList enumerates before the unit is disposed, so the returned list does not depend
            // on the closed unit. The list queries below follow the same pattern.
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ConsultarQuadraTorre(numMapa).ToList();
        }

        public List<int> ConsultarIdsQTsTransmitidas(int numMapa)
        {
            // Returns the ids, as int, of the quadras/torres of the map that the service reports
            // as transmitted.
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ConsultarIdsQTsTransmitidas(numMapa).ToList();
        }

        public List<IMapaConfigEmpreendimentoQuadraTorre> ConsultarQuadraTorreEspecifica(long numMceQt)
        {
            // Returns a list even for a single id, so callers loop over zero or one rows.
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ConsultarQuadraTorreEspecifica(numMceQt).ToList();
        }

        public List<IParcelasTipoEmpreendimentoDto> ConsultarTipoParcelaDto(int numMapa)
        {
            // Returns parcel types as DTOs; ConsultarTipoParcela returns the entities that
            // ExcluirDadosEmpreendimento deletes.
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ConsultarTipoParcelaDto(numMapa).ToList();
        }

        public List<IMapaConfigEmpreendimentoTipoParcela> ConsultarTipoParcela(int numMapa)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ConsultarTipoParcela(numMapa).ToList();
        }

        public List<IDomicilioBancarioDto> ConsultarParametroCobranca(int empresa)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ConsultarParametroCobranca(empresa).ToList();
        }

        #region CRIAR DTO

        /// <summary>
        /// Gets a new, empty entity from the service so callers work with the service's own
        /// concrete types. The unit is opened only to reach the service.
        /// </summary>
        public IMapaConfigEmpreendimento CreateNewMapaConfigEmpreendimentoDto()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().CreateNewMapaConfigEmpreendimentos();
        }

        public IMapaConfigEmpreendimentoEndereco CreateNewMapaConfigEmpreendimentoEnderecoDto()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().CreateNewMapaConfigEmpreendimentosEndereco();
        }

        public IMapaConfigEmpreendimentoQuadraTorre CreateNewMapaConfigEmpreendimentoQuadraTorreDto()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().CreateNewMapaConfigEmpreendimentosQuadraTorre();
        }

        public IMapaConfigEmpreendimentoTipoParcela CreateNewMapaConfigEmpreendimentoTipoParcelaDto()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().CreateNewMapaConfigEmpreendimentosTipoParcela();
        }

        /// <summary>
        /// Returns the service's starting list as a materialised List so callers can add entries to
        /// it.
        /// </summary>
        public List<IMapaConfigEmpreendimentoQuadraTorre> CreateNewListMapaConfigEmpreendimentoQuadraTorreDto()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().CreateNewListMapaConfigEmpreendimentosQuadraTorre().ToList();
        }

        public List<IMapaConfigEmpreendimentoTipoParcela> CreateNewListMapaConfigEmpreendimentoTipoParcelaDto()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().CreateNewListMapaConfigEmpreendimentosTipoParcela().ToList();
        }

        /// <summary>
        /// Lists parcels as DTOs through the same short-lived unit pattern.
        /// </summary>
        public List<IParcelasDto> ConsultaParcelasDto()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ConsultaParcelasDto().ToList();
        }

        /// <summary>
        /// Returns the service's status code for the configuration and company without interpreting
        /// it.
        /// </summary>
        public int ChecarStatusEmpreendimento(long numMce,int empresa)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                return unit.NewService<IIntegracaoCercService>().ChecarStatusEmpreendimento(numMce,empresa);
        }

        #endregion
    }
}
