using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Repositorios;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Repositorio;
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace Talledex.UAU.ContratosVendas.TiposParcelas
{
    /// <summary>
    /// Business rules for installment kinds: code and category validation, protection of the
    /// built-in codes, and transactional insert, update and delete of a kind together with its
    /// collection settings and payment methods.
    /// </summary>
    internal class Parcelas : IParcelas
    {
        /// <summary>
        /// Método que verifica no repository se o tipo de parcela digitado já existe 
        /// </summary> 
        public bool VerificarTipoPar(string tipoParcela)
        {
            // True means the code is free to use. It is false when the code is a built-in code or
            // is already recorded as a defined type.
            ParcelasRepository repository = new ParcelasRepository();
            //verifica se o tipo de parcela for igual a ( "A, B, C, E, P, R, 0, 1, 2" ) ou se existir um registro na tabela tipo de parcela retorna falso pois já exite o tipo de parcela digitado
            if (ValidarSeTipoInterno(tipoParcela)  || repository.VerificaExisteTipoParcelaTipodefinido(tipoParcela))
            {
                return false;
            }
            return true;
        }
        /// <summary>
        /// Método que verifica no repository e retorna os dados que estão cadastrados na tabela tipo de parcela na visão geral
        /// </summary>
        public T[] ListarParcelas<T>() where T : class, IDtoParcelas
        {
            ParcelasRepository repository = new ParcelasRepository();
            return repository.Consultar<T>();
        }
        /// <summary>
        /// Método que insere os dados da visão geral na tabela tipo de parcela. Usado na tela de visão geral do tipo de parcela na rotina 1132
        /// </summary>
        public IResultValue<bool> InserirParcelas(ParcelasInfo tipoParcela, List<ParametroCobrancaObraTipoParcInfo> listaPadraoCobranca, List<ParcelasMeioRecebimentoInfo> listaParcelasMeioRecebimento)
        {
            // Each validation failure returns at once with BadRequest and a single message. Checks
            // run in order, so only the first failing rule is reported.
            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();
            // Verifica se existe descrição
            if (String.IsNullOrEmpty(tipoParcela.Descricao_par))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("Digite a descrição da parcela.", StatusPendencia.EmAceite, "");
                return result;
            }
            // Verifica se existe o tipo da parcela
            if (String.IsNullOrEmpty(tipoParcela.Tipo_par))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("Digite o tipo da parcela.", StatusPendencia.EmAceite, "");
                return result;
            }
            //verifica se existe na tabela de registro da tipo parcela um registro para não permitir dados repetidos
            bool valida = ValidaCodigoValido(tipoParcela.Tipo_par);

            //Verifica se os campos contém apenas valores de A-Z(Sem acentuação) e 0-9
            if (!valida)
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(string.Format("Os códigos só devem conter caracteres de A-Z (Sem acentuação) e número de 0-9."), StatusPendencia.EmAceite, "");
                return result;
            }
            //verifica se foi digitado um valor válido e válida se o codigo de parcela exite
            if (valida && VerificaSeExisteTipo(tipoParcela.Tipo_par))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(string.Format("Na visão Geral foi informado um tipo de parcela que já existe."), StatusPendencia.EmAceite, "");
                return result;
            }
            //verifica se a categoria é diferente de null e verifica se já exite uma categoria ativa
            if (!tipoParcela.IsColumnNull("CategParc_par") && ValidaCategoria(tipoParcela.CategParc_par, tipoParcela.Tipo_par))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(string.Format("Já existe um tipo de parcela com esta categoria ativa."), StatusPendencia.EmAceite, "");
                return result;
            }
            // verifica se não ouveram erros insere os dados na tabela tipo de parcela 
            var trans = DAL.TransactionMgr.ThreadTransactionMgr();
            try
            {
                trans.BeginTransaction();

                var repositoryParcela = new ParcelasRepository();
                var repositoryPadraoCobranca = new PadraoCobrancaRepository();
                var repositoryPMR = new ParcelasMeioRecebimentoRepository();

                // The code is stored in upper case. Children get the code after this step, so
                // their foreign key matches the stored parent, for example "ab" becomes "AB".
                tipoParcela.Tipo_par = tipoParcela.Tipo_par.ToString().ToUpper();

                // The parent row is inserted before the children that reference its code.
                repositoryParcela.Inserir(tipoParcela);

                foreach (var item in listaPadraoCobranca)
                {
                    item.TipoParc_pot = tipoParcela.Tipo_par;
                    repositoryPadraoCobranca.Inserir(item);
                }
                foreach (var item in listaParcelasMeioRecebimento)
                {
                    item.TipoPar_Pmr = tipoParcela.Tipo_par;

                    repositoryPMR.Inserir(item);
                }
                trans.CommitTransaction();
                result.AddResultValid(true);
                return result;
            }
            catch (Exception)
            {
                // Any exception is turned into a BadRequest result after the rollback. The
                // exception itself is not rethrown.
                trans.RollbackTransaction();
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("Ocorreu um erro ao incluir o tipo de parcela " + tipoParcela.Tipo_par + ". ", StatusPendencia.EmAceite, "");
                return result;
            }
        }
        /// <summary>
        /// Método que verifica se os caracteres são validos
        /// </summary> 
        private bool ValidaCodigoValido(string tipoParcela)
        {
            // The check runs on the upper-cased text, so lower-case letters pass, for example
            // "ab1" becomes "AB1". The patterns use "*", so an empty string also matches.
            var upper = tipoParcela.ToUpper();

            // The third pattern accepts a code made only of "Ç" characters, for example "Ç" or
            // "ÇÇ".
            if (Regex.IsMatch(upper, "^[A-Z0-9]*$") || Regex.IsMatch(upper, "^[0-9A-Z]*$") || Regex.IsMatch(upper, "^[Ç]*$"))
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Método que verifica no repository se já exite uma categoria ativa de um tipo de parcela.
        /// <para> Caso a categoria digitada seja existente e o status seja ativo, retorna a mensagem</para>
        /// </summary> 
        private bool ValidaCategoria(byte? categoria, string tipoParcela)
        {
            var repository = new ParcelasRepository();
            //verifica se a categoria é igual a agenciamento e verifica se o status seja ativo.
            if (categoria == (byte)6 && repository.VerificaExisteCategAtiva(categoria, tipoParcela))
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Método que busca no repository se já existe uma categoria ativa de um tipo de parcela. Caso a categoria seja ativo retorna output do select da categoria atual da parcela
        /// </summary> 
        private string VerificaCategoriaAtual(string tipoParcela)
        {
            var repository = new ParcelasRepository();
            return repository.VerificaCategAtual(tipoParcela);
        }
        /// <summary>
        /// Método que busca no repository se existe o tipo de parcela na tabela de tipos definidos.
        /// </summary> 
        private bool ValidaParcelaTipoDefinido(byte? categoria, string tipoParcela)
        {
            var repository = new ParcelasRepository();
            if (repository.VerificaExisteTipoParcelaTipodefinido(tipoParcela))
            {
                return true;
            }
            return false;
        }
        public bool ValidaCategoriaEStatus()
        {
            return false;
        }
        /// <summary>
        /// Método que verifica no rep se já existe o tipo de parcela digitado se não existir retorna a mensagem<para>Caso existir atualiza os dados da tabela do tipo de parcela na visão geral</para>
        /// </summary> 
        public IResultValue<bool> AlterarParcelas(ParcelasInfo parcelas, List<ParametroCobrancaObraTipoParcInfo> listaPadraoCobranca, List<ParcelasMeioRecebimentoInfo> listaParcelasMeioRecebimento)
        {
            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();
            //valida se o tipo de parcela digitado existe no repository
            var validaSeExisteTipo = VerificaSeExisteTipo(parcelas.Tipo_par);
            // The code must already exist. This method never creates a kind, and a changed code is
            // rejected here.
            if (!validaSeExisteTipo)
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("Não é possível alterar o código dos tipos de parcela cadastrados.", StatusPendencia.EmAceite, "");
                return result;
            }
            //se a consulta é igual a null att com dbnull
            if (String.IsNullOrEmpty(parcelas.CategMovFin_par))
            {
                parcelas.SetColumnNull("CategMovFin_par");
            }
            //verifica se o digitado é uma string vazia, troca o valor de null para dbnull 
            if (String.IsNullOrEmpty(parcelas.Cap_par))
            {
                parcelas.SetColumnNull("Cap_par");
            }

            //verifica se o tipo de parcela é um código interno do sistema
            var teste = ValidarSeTipoInterno(parcelas.Tipo_par);
            //verifica se a descrição é diferente do que se tem no sistema, se for a validação tem q confirmar para atualizar os dados
            var comparaDescInterna = VerificaSeAlteraDescInterna(parcelas.Tipo_par);
            // A built-in code may still be saved when its description equals the stored one. This
            // lets its other fields be edited while its name stays fixed.
            if (teste && comparaDescInterna != parcelas.Descricao_par)
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(String.Format("Os tipos A, B, C, E, P, R, 0, 1, 2 não podem ser alterados ou excluidos." +
                   "\npois são códigos internos do sistema " +
                   "\nSendo: " +
                   "\nA - Resíduo Agrupado " +
                   "\nB - Balão " +
                   "\nC - Chave " +
                   "\nE - Entrada " +
                   "\nP - Parcela " +
                   "\nR - Resíduo " +
                   "\n0 - Seguro " +
                   "\n1 - Custas " +
                   "\n2 - Acerto final."), StatusPendencia.EmAceite, "");
                return result;
            }
            //verifica se a descrição é diferente de null e retorna a mensagem
            if (String.IsNullOrEmpty(parcelas.Descricao_par))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("Digite a descrição da parcela.", StatusPendencia.EmAceite, "");
                return result;
            }
            //verifica se o tipo de parcela não foi digitado e retorna a mensagem
            if (String.IsNullOrEmpty(parcelas.Tipo_par))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("Digite o tipo da parcela.", StatusPendencia.EmAceite, "");
                return result;
            }
            //verifica se foram digitados caracteres não aceitos no tipo de parcela e retorna mensagem caso for verdadeiro
            if (!ValidaCodigoValido(parcelas.Tipo_par) && !validaSeExisteTipo)
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(string.Format("Os códigos só devem conter caracteres de A-Z (Sem acentuação) e número de 0-9."), StatusPendencia.EmAceite, "");
                return result;
            }
            // Verifica se as categorias são diferentes de null
            if (!parcelas.IsColumnNull("CategParc_par") && ValidaCategoria(parcelas.CategParc_par, parcelas.Tipo_par))
            {
                // verifica se já existe uma categoria ativa e retorna a mensagem
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(string.Format("Já existe um tipo de parcela com esta categoria ativa."), StatusPendencia.EmAceite, "");
                return result;
            }
            //se não ouveram erros no processamento, atualiza os dados da tabela da visão geral do tipo de parcela
            var trans = DAL.TransactionMgr.ThreadTransactionMgr();
            try
            {
                trans.BeginTransaction();
                var repositoryParcela = new ParcelasRepository();
                var repositoryPadraoCobranca = new PadraoCobrancaRepository();
                var repositoryPMR = new ParcelasMeioRecebimentoRepository();

                // When AtInat_par is 1, the company cap configuration is updated for this code
                // before the row itself is changed.
                if (parcelas.AtInat_par == 1)
                {
                    repositoryParcela.AtualizarConfigCapEmpresa(parcelas.Tipo_par);
                }

                repositoryParcela.Alterar(parcelas);

                // Existing collection settings and payment methods are deleted and then inserted
                // again from the given lists. An empty list leaves the kind with none.
                repositoryPadraoCobranca.DeletarTipoParcela(parcelas.Tipo_par);
                foreach (var item in listaPadraoCobranca)
                {
                    item.TipoParc_pot = parcelas.Tipo_par;
                    repositoryPadraoCobranca.Inserir(item);
                }
                repositoryPMR.DeletarTipoParcela(parcelas.Tipo_par);
                foreach (var item in listaParcelasMeioRecebimento)
                {
                    item.TipoPar_Pmr = parcelas.Tipo_par;
                    repositoryPMR.Inserir(item);
                }
                trans.CommitTransaction();
                result.AddResultValid(true);
                return result;
            }
            catch (Exception)
            {
                trans.RollbackTransaction();
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("Ocorreu um erro ao alterar o tipo de parcela " + parcelas.Tipo_par + ". ", StatusPendencia.EmAceite, "");
                return result;
            }
        }
        /// <summary>
        /// Método que exclui um registro do grid na tela da visão geral tipo parcela 
        /// </summary> 
        public IResultValue<bool> ExcluirParcelas(string tipoParcela)
        {
            // Deletion is blocked, in this order, by automatic sale maintenance settings, by
            // built-in codes, and by any use in other tables.
            IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();
            //verifica se o registro foi utilizado em ocorrência automática e retorna mensagem
            if (VerificaOcorrenciaAutomaticaParcela(tipoParcela))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("O Sistema não permite a exclusão do tipo de parcela " + tipoParcela + " porque possui configuração de manutenção de venda automática.", StatusPendencia.EmAceite, "");
                return result;
            }
            //verifica se o tipo de parcela é um código interno do sistema
            if (ValidarSeTipoInterno(tipoParcela))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage(String.Format("Os tipos A, B, C, E, P, R, 0, 1, 2 não podem ser alterados ou excluidos." +
                                                        "\npois são códigos internos do sistema " +
                                                        "\nSendo: " +
                                                        "\nA - Resíduo Agrupado " +
                                                        "\nB - Balão " +
                                                        "\nC - Chave " +
                                                        "\nE - Entrada " +
                                                        "\nP - Parcela " +
                                                        "\nR - Resíduo " +
                                                        "\n0 - Seguro " +
                                                        "\n1 - Custas " +
                                                        "\n2 - Acerto final."), StatusPendencia.EmAceite, "");
                return result;
            }
            //verificação se o tipo de parcela já foi utilizado na tabela
            var verificaTipoFoiUtilizado = ValidarSeTipoFoiUtilizado(tipoParcela);

            //validaçao se foi utilizado, se foi retorna a mensagem
            if (!string.IsNullOrEmpty(verificaTipoFoiUtilizado))
            {
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("O tipo de parcela " + tipoParcela + " não pode ser excluído." +
                                  "\nEle é utilizado" + verificaTipoFoiUtilizado, StatusPendencia.EmAceite, "");
                return result;
            }
            //exclui de visão geral o tipo de parcela
            var trans = DAL.TransactionMgr.ThreadTransactionMgr();
            try
            {
                trans.BeginTransaction();
                var repository = new ParcelasRepository();
                var repositoryPadraoCobranca = new PadraoCobrancaRepository();
                var repositoryPMR = new ParcelasMeioRecebimentoRepository();

                // Dependent rows are removed before the parent row, inside one transaction, so a
                // failure leaves every table unchanged.
                repository.DeletarOcorrenciaAutomaticaParcela(tipoParcela);
                repository.DeletarParametroCobrancaObraTipoParc(tipoParcela);
                repositoryPMR.DeletarTipoParcela(tipoParcela);
                repositoryPadraoCobranca.DeletarTipoParcela(tipoParcela);
                repository.Deletar(tipoParcela);
                // The company cap configuration is updated for the deleted code as the last step
                // before commit.
                repository.AtualizarConfigCapEmpresa(tipoParcela);
                trans.CommitTransaction();
                result.AddResultValid(true);
                return result;
            }
            catch (Exception)
            {
                trans.RollbackTransaction();
                result.AddResultValid(false);
                result.Status = StatusReturn.BadRequest;
                result.AddMessage("Ocorreu um erro ao excluir o tipo de parcela " + tipoParcela + ". ", StatusPendencia.EmAceite, "");
                return result;
            }
        }
        public bool ValidarPermissao(string programa, PermissaoAcesso permissao)
        {
            return false;
        }
        /// <summary>
        /// Método que verifica no repository se já exite nas tabelas com o campo tipoptc_pot o tipo de parcela digitado. Caso for verdadeiro retorna a mensagem
        /// </summary> 
        private bool VerificaOcorrenciaAutomaticaParcela(string tipoParcela)
        {
            var repository = new ParcelasRepository();
            return repository.ConsultarOcorrenciaAutomaticaParcela(tipoParcela);
        }
        /// <summary>
        /// Método que verifica se o campo que está sendo digitado é um tipo interno do sistema
        /// </summary> 
        public bool ValidarSeTipoInterno(string tipoParcela)
        {
            // A null code is never treated as a built-in code.
            if (tipoParcela == null)
            {
                return false;
            }
            //verifica se o input for igual a "A, B, C, E, P, R, 0, 1, 2" retorna true
            if ("A, B, C, E, P, R, 0, 1, 2".Contains(tipoParcela))
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Método que verifica se o campo que está sendo digitado é válido de ser excluído
        /// </summary> 
        public string ValidarSeTipoFoiUtilizado(string tipoParcela)
        {
            var repository = new ParcelasRepository();
            // A null or empty result means the code is not used anywhere, and the caller then
            // allows the deletion.
            var select = repository.ConsultarSeTipoFoiUtilizado(tipoParcela);
            if (string.IsNullOrEmpty(select))
            { return null; }
            return IdentificaTipoMensagem(select);
        }
        /// <summary>
        /// Método que verifica se o campo que está sendo digitado já existe no select para não permitir repeditos
        /// </summary> 
        public bool VerificaSeExisteTipo(string tipoParcela)
        {
            var repository = new ParcelasRepository();
            // Any non-empty result counts as existing. Its content is not checked.
            var select = repository.VerificaSeExisteTipoParcela(tipoParcela);
            if (string.IsNullOrEmpty(select))
            { return false; }
            return true;
        }
        /// <summary>
        /// Método que verifica se o campo da descrição está sendo alterado no sistema na visão geral
        /// </summary> 
        public string VerificaSeAlteraDescInterna(string tipoParcela)
        {
            var repository = new ParcelasRepository();
            var select = repository.VerificaSeAlterouDescParcela(tipoParcela);
            return select;
        }
        /// <summary>
        /// Método que identifica a tabela onde o tipo de parcela foi usado na delete
        /// </summary> 
        private string IdentificaTipoMensagem(string tabela)
        {
            // The name is matched by substring against each group in turn, and the first matching
            // group decides the phrase. A name that matches no group is returned unchanged as the
            // message text.
            if ("ContasReceber, ContasReceberCalc, CustasProprietarioContasReceber, ContasReceberHist".Contains(tabela))
            {
                return " em contas a receber ";
            }
            if ("CustaProprietarioRecebPtoDiv, RecebAuto, RecebAutoConfirmado, RecebePgtoDiv, Recebidas".Contains(tabela))
            {
                return " em contas recebidas ";
            }
            if ("ModVenParcela, ModVenParcelaViab".Contains(tabela))
            {
                return " no modelo de vendas ";
            }
            if ("PropostaLogParc, PropostaModeloParc, PropostaParcela".Contains(tabela))
            {
                return " na proposta de vendas ";
            }
            if ("TaxaBoleto".Contains(tabela))
            {
                return " na taxa de boleto ";
            }
            if ("CustasProprietarioDesconto, DescontoCustas, VendaDescontoImposto, VendaDescontoImpostoHist, VendaModeloDistratoDesconto, VendaDistratoDesconto".Contains(tabela))
            {
                return " no desconto ";
            }
            if ("VendaDistratoCustaSeg".Contains(tabela))
            {
                return " no distrato ";
            }
            if ("VendaPlanejParametro, PlanRecProd, PlanRecProdExe, PlanRecProdGe".Contains(tabela))
            {
                return " no planejamento ";
            }
            if ("VendasLogParc, VendasLogParcHist, VendRecLogParc".Contains(tabela))
            {
                return " em vendas geradas ";
            }
            if ("MapaResolucaoParcela".Contains(tabela))
            {
                return " no mapa ";
            }
            if ("ParcelasForaReceitaViabil, ProjetoVIABIL".Contains(tabela))
            {
                return " em viabilidade ";
            }
            if ("SecuritizacaoParcelaDesconsiderada".Contains(tabela))
            {
                return " na securitização ";
            }
            if ("ConfigSeguroAutoParc".Contains(tabela))
            {
                return " no seguro ";
            }
            if ("ConfigCobrancaAutoTipoParc".Contains(tabela))
            {
                return " em cobrança ";
            }
            if ("CampanhaDescontoParcelas".Contains(tabela))
            {
                return " na campanha de descontos ";
            }
            if ("ConfigGestaoFinImob, ConfigGestaoFinImobParcelasPosFin, ConfigGestaoFinImobParcelasPreFin, ConfigGestaoFinImobParcelasRecebidas".Contains(tabela))
            {
                return " na configuração para geração de parcelas de correção do financiamento imobiliário ";
            }
            return tabela;
        }
    }
}
