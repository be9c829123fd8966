/*
 * Manages installment types: it validates, inserts, updates and deletes a type together with its
 * billing-parameter links and receipt-method rows, and it offers the lookups those operations rely
 * on. Most methods open their own SQL unit of work from UauUnitOfWorkEx and get an
 * ITiposParcelasService from it, so the validation helpers that InserirParcelas, AlterarParcelas
 * and ExcluirParcelas call run in units of work separate from the write. Each write runs between
 * Begin and Commit. Any exception there becomes an IResultValue<bool> with Status Erro and a
 * message, the same shape the early validation failures return.
 */
using IParcelas = Talledex.UAU.Dal.Interfaces.Entity.IParcelas;
using IParcelasMeioRecebimento = Talledex.UAU.Dal.Interfaces.Entity.IParcelasMeioRecebimento;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

namespace Talledex.UAU.ContratosVendas.TiposParcelas
{
    public class TiposDeParcelas : ITiposDeParcelas
    {
        /// <summary>
        /// Opens a unit of work only to get the service that builds an empty entity. The entity is
        /// returned after the using block disposes that unit of work.
        /// </summary>
        public IParcelas CreateNewParcelas()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<ITiposParcelasService>().CreateNewParcelas();
            }
        }
        public IParametroCobrancaObraTipoParc CreateNewParametroCobrancaObraTipoParc()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<ITiposParcelasService>().CreateNewParametroCobrancaObraTipoParc();
            }
        }
        public IParcelasMeioRecebimento CreateNewParcelasMeioRecebimento()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<ITiposParcelasService>().CreateNewParcelasMeioRecebimento();
            }
        }
        /// <summary>
        /// ToList copies the service's sequence into a list before the using block disposes the
        /// unit of work.
        /// </summary>
        public List<IParametroCobrancaObraTipoParc> CreateNewListParametroCobrancaObraTipoParc()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<ITiposParcelasService>().CreateNewListParametroCobrancaObraTipoParc().ToList();
            }
        }
        public List<IParcelasMeioRecebimento> CreateNewListParcelasMeioRecebimento()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<ITiposParcelasService>().CreateNewListParcelasMeioRecebimento().ToList();
            }
        }
        /// <summary>
        /// Returns true only when the code is neither an internal system code nor reported by
        /// VerificaExisteTipoParcelaTipodefinido. A non-empty string from that service counts as
        /// found.
        /// </summary>
        public bool VerificarTipoPar(string tipoParcela)
        {            
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {                
                ITiposParcelasService svcTipoParcela = unitOfWork.NewService<ITiposParcelasService>();
                if (ValidarSeTipoInterno(tipoParcela) || !string.IsNullOrEmpty(svcTipoParcela.VerificaExisteTipoParcelaTipodefinido(tipoParcela)))
                {                    
                    return false;
                }
                return true;
            }            
        }
        public bool ValidarSeTipoInterno(string tipoParcela)
        {
            if (tipoParcela == null)
            {
                return false;
            }

            // This is a substring test on the literal text, so single codes such as "P" or "0"
            // match and lowercase "p" does not. An empty string or a fragment such as "A, B" also
            // matches, because each is contained in the text.
            if ("A, B, C, E, P, R, 0, 1, 2".Contains(tipoParcela))
            {
                return true;
            }

            return false;
        }
        /// <summary>
        /// The service returns a string: null or empty means the code is not registered, and any
        /// other value means it is.
        /// </summary>
        public bool VerificaSeExisteTipo(string tipoParcela)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                if (string.IsNullOrEmpty(unitOfWork.NewService<ITiposParcelasService>().VerificaSeExisteTipoParcela(tipoParcela)))
                {
                    return false;
                }
                return true;                
            }
        }
        public IEnumerable<IParcelasCatMovFinCAPDto> ListarParcelas()
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<ITiposParcelasService>().Consultar();
            }
        }
        /// <summary>
        /// Only category 6 is checked against the service, so any other value gives false. Null
        /// also gives false, because Convert.ToInt32 turns a null byte? into 0. For 6, a non-empty
        /// service result means an active type with that category already exists.
        /// </summary>
        private bool ValidaCategoria(byte? categoria, string tipoParcela)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                ITiposParcelasService svcTipoParcelas = unitOfWork.NewService<ITiposParcelasService>();
                if (Convert.ToInt32(categoria) == 6)
                {
                    return !string.IsNullOrEmpty(svcTipoParcelas.VerificaExisteCategAtiva(categoria, tipoParcela));                    
                }
                return false;
            }
        }

        /// <summary>
        /// Validation runs in this order, and each failure returns at once: description, code, code
        /// format, code already registered, active category 6 clash. Begin comes only after that,
        /// so the helper lookups run in their own units of work while this one is open but not yet
        /// begun.
        /// </summary>
        public IResultValue<bool> InserirParcelas(IParcelas tipoParcela, IEnumerable<IParametroCobrancaObraTipoParc> listaPadraoCobranca, IEnumerable<IParcelasMeioRecebimento> listaParcelasMeioRecebimento)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var result = ResultValueEx.NewResultValue<bool>();

                if (string.IsNullOrEmpty(tipoParcela.Descricao_par))
                {
                    result.AddResultValid(false);
                    result.Status = StatusReturn.Erro;
                    result.AddMessage("Digite a descrição da parcela.", StatusPendencia.ErroInformacao);
                    return result;
                }

                if (string.IsNullOrEmpty(tipoParcela.Tipo_par))
                {
                    result.AddResultValid(false);
                    result.Status = StatusReturn.Erro;
                    result.AddMessage("Digite o tipo da parcela.", StatusPendencia.ErroInformacao);
                    return result;
                }

                bool teste = ValidaCodigoValido(tipoParcela.Tipo_par);

                if (!teste)
                {
                    result.AddResultValid(false);
                    result.Status = StatusReturn.Erro;
                    result.AddMessage("Os códigos só devem conter caracteres de A-Z (Sem acentuação) e número de 0-9.", StatusPendencia.ErroInformacao);
                    return result;
                }

                // The existence lookup gets the code as typed, before it is uppercased on the
                // write path.
                if (teste && VerificaSeExisteTipo(tipoParcela.Tipo_par))
                {
                    result.AddResultValid(false);
                    result.Status = StatusReturn.Erro;
                    result.AddMessage("Na visão Geral foi informado um tipo de parcela que já existe.", StatusPendencia.ErroInformacao);
                    return result;
                }

                // A null CategParc_par prints as an empty string, so the category check runs only
                // when a category is set.
                if (!string.IsNullOrEmpty(tipoParcela.CategParc_par.ToString()) && ValidaCategoria(tipoParcela.CategParc_par, tipoParcela.Tipo_par))
                {
                    result.AddResultValid(false);
                    result.Status = StatusReturn.Erro;
                    result.AddMessage("Já existe um tipo de parcela com esta categoria ativa.", StatusPendencia.ErroInformacao);
                    return result;
                }

                ITiposParcelasService svcTipoParcelas = unitOfWork.NewService<ITiposParcelasService>();

                try
                {                    
                    unitOfWork.Begin();

                    // Uppercasing comes after validation, which accepts lowercase letters, so the
                    // stored code and every child row use the uppercase form. For example, "ab1"
                    // is saved as "AB1".
                    tipoParcela.Tipo_par = tipoParcela.Tipo_par.ToString().ToUpper();
                    svcTipoParcelas.InserirParcelas(tipoParcela);

                    // Each billing-parameter link gets the new code before it is inserted. A null
                    // list throws here and ends in the catch below, so Commit is never reached.
                    foreach (var elem in listaPadraoCobranca)
                    {
                        elem.TipoParc_pot = tipoParcela.Tipo_par;
                        svcTipoParcelas.InserirParametroCobrancaObraTipoParc(elem);
                    }

                    foreach (var elem in listaParcelasMeioRecebimento)
                    {
                        elem.TipoPar_Pmr = tipoParcela.Tipo_par;
                        svcTipoParcelas.InserirParcelasMeioRecebimento(elem);
                    }

                    unitOfWork.Commit();

                    result.AddResultValid(true);
                    return result;
                }
                catch (Exception)
                {
                    // Commit is skipped on any failure. The caller gets only a generic message
                    // with the code, not the exception.
                    result.AddResultValid(false);
                    result.Status = StatusReturn.Erro;
                    result.AddMessage("Ocorreu um erro ao incluir o tipo de parcela " + tipoParcela.Tipo_par + ". ", StatusPendencia.ErroInformacao);
                    return result;
                }                
            }
        }
        /// <summary>
        /// Uppercases first, so lowercase input passes. The first two patterns accept the same
        /// strings, ASCII letters A-Z and digits in any order; the third accepts strings made only
        /// of Ç. All three use *, so an empty string matches, though callers reject empty codes
        /// earlier. Mixed or accented codes such as "AÇ" or "É" fail.
        /// </summary>
        private bool ValidaCodigoValido(string tipoParcela)
        {
            string tpar = tipoParcela.ToUpper();
            if (Regex.IsMatch(tpar, @"^[A-Z0-9]*$") || Regex.IsMatch(tpar, @"^[0-9A-Z]*$") || Regex.IsMatch(tpar, @"^[Ç]*$"))
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Returns the description stored for the code. AlterarParcelas compares it with the
        /// submitted one to keep the descriptions of internal codes unchanged.
        /// </summary>
        public string VerificaSeAlteraDescInterna(string tipoParcela)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<ITiposParcelasService>().VerificaSeAlterouDescParcela(tipoParcela);                
            }
        }
        private bool VerificaOcorrenciaAutomaticaParcela(string tipoParcela)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<ITiposParcelasService>().VerificaConsultarOcorrenciaAutomaticaParcela(tipoParcela);                
            }
        }
        /// <summary>
        /// Returns null when the service names no table that uses the code. Otherwise it returns a
        /// readable phrase for that table from IdentificaTipoMensagem, which ExcluirParcelas
        /// appends to its refusal message.
        /// </summary>
        public string ValidarSeTipoFoiUtilizado(string tipoParcela)
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var tabela = unitOfWork.NewService<ITiposParcelasService>().ConsultarSeTipoFoiUtilizado(tipoParcela);
                if (string.IsNullOrEmpty(tabela))
                {
                    return null;
                }                
                return IdentificaTipoMensagem(tabela);                
            }                         
        }
        /// <summary>
        /// Unlike InserirParcelas, this method runs all validation before it opens the write unit
        /// of work. Its first check requires the code to be registered already, so a code not yet
        /// registered is rejected with the message that codes cannot be changed.
        /// </summary>
        public IResultValue<bool> AlterarParcelas(IParcelas parcelas, IEnumerable<IParametroCobrancaObraTipoParc> listaPadraoCobranca, IEnumerable<IParcelasMeioRecebimento> listaParcelasMeioRecebimento)
        {
            var result = ResultValueEx.NewResultValue<bool>();

            var existeTipo = VerificaSeExisteTipo(parcelas.Tipo_par);
            if(!existeTipo)
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.Erro;
                result.AddMessage("Não é possível alterar o código dos tipos de parcela cadastrados.", StatusPendencia.ErroInformacao);
                return result;
            }

            // Internal codes can be saved only if the description equals the stored one exactly;
            // their other fields can still change. For example, type P sent with its stored
            // description passes, while any edit to that description returns the long explanation
            // of internal codes.
            bool tipoInterno = ValidarSeTipoInterno(parcelas.Tipo_par);
            var descricaoTipoInterno = VerificaSeAlteraDescInterna(parcelas.Tipo_par);
            if (tipoInterno && descricaoTipoInterno != parcelas.Descricao_par)
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.Erro;
                result.AddMessage("Os tipos A, B, C, E, P, R, 0, 1, 2 não podem ser alterados ou excluidos.\n" +
                                      "pois são códigos internos do sistema \n" +
                                      "Sendo: \n" +
                                      "A - Resíduo Agrupado \n" +
                                      "B - Balão \n" +
                                      "C - Chave \n" +
                                      "E - Entrada \n" +
                                      "P - Parcela \n" +
                                      "R - Resíduo \n" +
                                      "0 - Seguro \n" +
                                      "1 - Custas \n" +
                                      "2 - Acerto final.", StatusPendencia.ErroInformacao);

                return result;
            }

            if (string.IsNullOrEmpty(parcelas.Descricao_par))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.Erro;
                result.AddMessage("Digite a descrição da parcela.", StatusPendencia.ErroInformacao);
                return result;
            }

            if (string.IsNullOrEmpty(parcelas.Tipo_par))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.Erro;
                result.AddMessage("Digite o tipo da parcela.", StatusPendencia.ErroInformacao);
                return result;
            }

            bool teste = ValidaCodigoValido(parcelas.Tipo_par);

            if (!teste && !existeTipo)
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.Erro;
                result.AddMessage("Os códigos só devem conter caracteres de A-Z (Sem acentuação) e número de 0-9.", StatusPendencia.ErroInformacao);
                return result;
            }

            if (!string.IsNullOrEmpty(parcelas.CategParc_par.ToString()) && ValidaCategoria(parcelas.CategParc_par, parcelas.Tipo_par))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.Erro;
                result.AddMessage("Já existe um tipo de parcela com esta categoria ativa.", StatusPendencia.ErroInformacao);
                return result;
            }

            // The update, the deletions and the reinsertions share this one unit of work and are
            // committed together by the single Commit below.
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                ITiposParcelasService svcTipoParcelas = unitOfWork.NewService<ITiposParcelasService>();                
                try
                {
                    unitOfWork.Begin();

                    // When AtInat_par equals 1, the company configuration field tied to this code
                    // is cleared before the row is updated.
                    if(parcelas.AtInat_par == 1)
                    {
                        svcTipoParcelas.LimpaCampoConfigCapEmpresa(parcelas.Tipo_par);
                    }

                    svcTipoParcelas.AlterarParcelas(parcelas);

                    // Child rows are replaced, not merged: every link for the code is deleted and
                    // the given list is reinserted, so an empty list leaves the type with no
                    // links. Receipt-method rows below follow the same rule.
                    svcTipoParcelas.DeletarParametroCobrancaObraTipoParc(parcelas.Tipo_par);
                    foreach (var elem in listaPadraoCobranca)
                    {
                        elem.TipoParc_pot = parcelas.Tipo_par;
                        svcTipoParcelas.InserirParametroCobrancaObraTipoParc(elem);
                    }

                    svcTipoParcelas.DeletarParcelasMeioRecebimento(parcelas.Tipo_par);
                    foreach (var elem in listaParcelasMeioRecebimento)
                    {
                        elem.TipoPar_Pmr = parcelas.Tipo_par;
                        svcTipoParcelas.InserirParcelasMeioRecebimento(elem);
                    }
                    
                    unitOfWork.Commit();

                    result.AddResultValid(true);
                    return result;
                }
                catch (Exception)
                {
                    result.AddResultValid(false);
                    result.Status = StatusReturn.Erro;
                    result.AddMessage("Ocorreu um erro ao alterar o tipo de parcela " + parcelas.Tipo_par + ". ", StatusPendencia.ErroInformacao);
                    return result;
                }                
            }            
        }
        /// <summary>
        /// Refuses deletion, in this order, when the code has automatic sale-maintenance
        /// configuration, when it is internal, or when any table still uses it. Each of these
        /// checks opens its own unit of work before the delete transaction starts.
        /// </summary>
        public IResultValue<bool> ExcluirParcelas(string tipoParcela)
        {
            var result = ResultValueEx.NewResultValue<bool>();

            if (VerificaOcorrenciaAutomaticaParcela(tipoParcela))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.Erro;
                result.AddMessage("O Sistema não permite a exclusão do tipo de parcela " + tipoParcela + " porque possui configuração de manutenção de venda automática.", StatusPendencia.ErroInformacao);
                return result;
            }

            if (ValidarSeTipoInterno(tipoParcela))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.Erro;
                result.AddMessage("Os tipos A, B, C, E, P, R, 0, 1, 2 não podem ser alterados ou excluidos.\n" +
                                      "pois são códigos internos do sistema \n" +
                                      "Sendo: \n" +
                                      "A - Resíduo Agrupado \n" +
                                      "B - Balão \n" +
                                      "C - Chave \n" +
                                      "E - Entrada \n" +
                                      "P - Parcela \n" +
                                      "R - Resíduo \n" +
                                      "0 - Seguro \n" +
                                      "1 - Custas \n" +
                                      "2 - Acerto final.", StatusPendencia.ErroInformacao);
                return result;
            }

            var msg = ValidarSeTipoFoiUtilizado(tipoParcela);
            if (!string.IsNullOrEmpty(msg))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.Erro;
                // msg carries its own spaces, so " em contas a receber " gives "...Ele é utilizado
                // em contas a receber ".
                result.AddMessage("O tipo de parcela " + tipoParcela + " não pode ser excluído.\nEle é utilizado" + msg, StatusPendencia.ErroInformacao);
                return result;
            }

            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                ITiposParcelasService svcTipoParcelas = unitOfWork.NewService<ITiposParcelasService>();                
                try
                {
                    unitOfWork.Begin();

                    // Dependent rows go first: the automatic occurrence if one exists, then
                    // billing links and receipt-method rows. Only then is the installment row
                    // itself deleted, looked up by primary key and removed only if found.
                    var teste = svcTipoParcelas.ConsultarOcorrenciaAutomaticaParcela(tipoParcela);
                    if (teste != null)
                    {
                        svcTipoParcelas.DeletarOcorrenciaAutomaticaParcela(teste);
                    }

                    svcTipoParcelas.DeletarParametroCobrancaObraTipoParc(tipoParcela);
                    svcTipoParcelas.DeletarParcelasMeioRecebimento(tipoParcela);

                    var model = svcTipoParcelas.ConsultarParcelasPorPK(tipoParcela);
                    if (model != null)
                    {                        
                        svcTipoParcelas.DeletarParcelas(model);
                    }

                    // The company setting is cleared only when the lookup returns a non-empty
                    // value. The code is passed in, as in AlterarParcelas.
                    if (!string.IsNullOrEmpty(svcTipoParcelas.ConsultarConfigCapVendaEmpresa(tipoParcela)))
                    {
                        svcTipoParcelas.LimpaCampoConfigCapEmpresa(tipoParcela);
                    }

                    unitOfWork.Commit();

                    result.AddResultValid(true);
                    return result;
                }
                catch (Exception)
                {
                    result.AddResultValid(false);
                    result.Status = StatusReturn.Erro;
                    result.AddMessage("Ocorreu um erro ao excluir o tipo de parcela " + tipoParcela + ". ", StatusPendencia.ErroInformacao);
                    return result;
                }                
            }            
        }
        /// <summary>
        /// Maps a table name to a phrase by substring tests on comma-separated lists, and the first
        /// match wins, so the order of the branches matters. A name that is only part of a listed
        /// entry also matches: "Receber" gives " em contas a receber " and "Boleto" gives " na taxa
        /// de boleto ". The only caller passes non-empty names, since an empty string would match
        /// the first list.
        /// </summary>
        private string IdentificaTipoMensagem(string tabela)
        {
            if ("ContasReceber, ContasReceberCalc, CustasProprietarioContasReceber, ContasReceberHist".Contains(tabela))
            {
                return " em contas a receber ";
            }
            else if ("CustaProprietarioRecebPtoDiv, RecebAuto, RecebAutoConfirmado, RecebePgtoDiv, Recebidas".Contains(tabela))
            {
                return " em contas recebidas ";
            }
            else if ("ModVenParcela, ModVenParcelaViab".Contains(tabela))
            {
                return " no modelo de vendas ";
            }
            else if ("PropostaLogParc, PropostaModeloParc, PropostaParcela".Contains(tabela))
            {
                return " na proposta de vendas ";
            }
            else if ("TaxaBoleto".Contains(tabela))
            {
                return " na taxa de boleto ";
            }
            else if ("CustasProprietarioDesconto, DescontoCustas, VendaDescontoImposto, VendaDescontoImpostoHist, VendaModeloDistratoDesconto, VendaDistratoDesconto".Contains(tabela))
            {
                return " no desconto ";
            }
            else if ("VendaDistratoCustaSeg".Contains(tabela))
            {
                return " no distrato ";
            }
            else if ("VendaPlanejParametro, PlanRecProd, PlanRecProdExe, PlanRecProdGe".Contains(tabela))
            {
                return " no planejamento ";
            }
            else if ("VendasLogParc, VendasLogParcHist, VendRecLogParc".Contains(tabela))
            {
                return " em vendas geradas ";
            }
            else if ("MapaResolucaoParcela".Contains(tabela))
            {
                return " no mapa ";
            }
            else if ("ParcelasForaReceitaViabil, ProjetoVIABIL".Contains(tabela))
            {
                return " em viabilidade ";
            }
            else if ("SecuritizacaoParcelaDesconsiderada".Contains(tabela))
            {
                return " na securitização ";
            }
            else if ("ConfigSeguroAutoParc".Contains(tabela))
            {
                return " no seguro ";
            }
            else if ("ConfigCobrancaAutoTipoParc".Contains(tabela))
            {
                return " em cobrança ";
            }
            else if ("CampanhaDescontoParcelas".Contains(tabela))
            {
                return " na campanha de descontos ";
            }
            else if ("ConfigGestaoFinImob, ConfigGestaoFinImobParcelasPosFin, ConfigGestaoFinImobParcelasPreFin, ConfigGestaoFinImobParcelasRecebidas".Contains(tabela))
            {
                return " na configuração para geração de parcelas de correção do financiamento imobiliário ";
            }
            // Names found in no list come back unchanged, and ExcluirParcelas appends them
            // directly after "utilizado" with no space in between.
            return tabela;
        }
    }
}
