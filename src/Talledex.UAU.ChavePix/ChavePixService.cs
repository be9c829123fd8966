using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.ChavePix.Interfaces;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text.RegularExpressions;
using UAU.Pessoas.Services;

namespace Talledex.UAU.ChavePix
{
    /// <summary>
    /// Serviço de Chave Pix. Implementa <seealso cref="Interfaces.IChavePixService"/>. A
    /// interface define as regras, o tipo de leitura, de saida e todos os contratos que precisamos para implementar um metodo.
    /// </summary>
    /// <seealso cref="Interfaces.IChavePixService"/>
    internal class ChavePixService : ApiBase, IChavePixService
    {
        /// <summary>
        /// PROGRAMA E PERMISSÃO CONSULTADO
        /// </summary>
        private const string PROGRAMA_PERMISSAO = "FIPIXPGTO";

        /// <summary>
        /// Passes an empty string to ApiBase; the service talks to the database through units of
        /// work, not through that base address.
        /// </summary>
        public ChavePixService() : base("")
        {
        }

        /// <summary>
        /// Cria uma nova instância de Criar Uma Nova Dto Pessoa Chave Pix.
        /// </summary>
        /// <returns></returns>
        public IChavePixPessoasDto CreateNewChavePixPessoasDto()
        {

            // The unit of work is disposed on return, so the returned DTO must not depend on an
            // open connection.
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IPessoaChavePixService>().CreateNewChavePixPessoasDto();
            }
        }

        /// <summary>
        /// Validar Permissões do programa de Chave Pix
        /// </summary>
        /// <param name="permissao"></param>
        /// <param name="mensagemRetorno"></param>
        public bool ValidarPermissoes(PermissaoAcesso permissao, out string mensagemRetorno)
        {
            string local = string.Empty;

            // The check fills local with the refusal text; the same text is passed back on
            // success, so callers should rely on the return value, not on an empty message.
            if (!UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, permissao, out local))
            {
                mensagemRetorno = local;
                return false;
            }

            mensagemRetorno = local;
            return true;
        }

        /// <summary>
        /// Metodo para obter todos as informacoes sobre a pessoa desejada
        /// </summary>
        /// <param name="cpfCnpj"></param>
        /// <returns>Listagem com as chaves pix da pessoa especificada</returns>
        public IEnumerable<IChavePixPessoasDto> ObterChavesPix(string cpfCnpj)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The result is returned as the using block disposes the unit of work; if
                // ConsultarChavesPix returns a deferred sequence, enumerating it later would run
                // after disposal.
                return uow.NewService<IPessoaChavePixService>()
                    .ConsultarChavesPix(cpfCnpj);
            }
        }

        /// <summary>
        /// Método para inserir chave pix
        /// </summary>
        /// <param name="dados"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool InserirChavePix(IChavePixPessoasDto dados, out string mensagemRetorno)
        {
            try
            {
                // Uppercased login of the current user, recorded as the author of the new key.
                String Usuario_Audit = ContextoSeguranca.UsuarioUAU.ToUpper();

                using (IUauSqlUnitOfWork Uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    Uow.Begin();

                    var Pessoa = Uow.NewService<IPessoaChavePixService>();

                    //Pegando Codigo Pessoa.
                    int CodigoPessoa = Pessoa.ObterCodigoPessoa(dados.cpfCnpj);

                    // Valida dados da chave.
                    if (!ValidaChavePix(dados.chavePix, dados.tipoChavePix, out mensagemRetorno, true))
                    {
                        Uow.Abort();
                        return false;
                    }

                    // Verifica se a chave existe em outra pessoa.
                    var chaveEmOutraPessoa = Pessoa.ObterCodigoPessoaChaveAtiva(dados.chavePix);
                    // Checked before the own-person check, so a key active for another person is
                    // reported with that person's code.
                    if(chaveEmOutraPessoa != 0)
                    {
                        mensagemRetorno = $"A chave {dados.chavePix} já está ativa para a pessoa {chaveEmOutraPessoa}.";
                        Uow.Abort();
                        return false;
                    }

                    // Verifica se chave ja esta cadastrada para a propria pessoa.
                    var chaveCadastradaParaPessoa = Pessoa.ChaveCadastrada(dados.chavePix, CodigoPessoa);
                    if (chaveCadastradaParaPessoa)
                    {
                        mensagemRetorno = "A chave " + dados.chavePix + " já está cadastrada para esse CPF/CNPJ.";
                        Uow.Abort();
                        return false;
                    }

                    // Caso marcou chave padrao, faz insert marcando ativo (0).
                    if (dados.chavePixPadrao == 1)
                    {
                        // Limpa chave pix padrao caso exista uma.
                        Pessoa.RetirarChavePixPadrao(CodigoPessoa); 

                        // A new default key is always stored as active (0); a non-default key
                        // keeps whatever ativoInativo the caller sent.
                        dados.ativoInativo = 0;
                    }

                    // Insere nova chave.
                    Pessoa.InserirChavePix(dados, CodigoPessoa, DateTime.Now.Date, Usuario_Audit);

                    mensagemRetorno = ""; // Já tenta limpar a mensagem
                    // Nothing is written until this commit; every early return above aborts,
                    // leaving the database unchanged.
                    Uow.Commit(); // Salva tudo.
                    return true;
                }
            }
            catch (Exception)
            {
                // Rethrown unchanged; the using block disposes the unit of work without a commit,
                // so a failure saves nothing.
                throw;
            }
        }

        /// <summary>
        /// Método para atualizar chave pix
        /// </summary>
        /// <param name="dados"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool AtualizarChavePix(IChavePixPessoasDto dados, out string mensagemRetorno)
        {
            try
            {
                String Usuario_Audit = ContextoSeguranca.UsuarioUAU.ToUpper();

                using (IUauSqlUnitOfWork Uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    Uow.Begin();

                    var Pessoa = Uow.NewService<IPessoaChavePixService>();

                    //Pegando Codigo Pessoa.
                    int CodigoPessoa = Pessoa.ObterCodigoPessoa(dados.cpfCnpj);

                    // Valida dados da chave.
                    if (!ValidaChavePix(dados.chavePix, dados.tipoChavePix, out mensagemRetorno))
                    {
                        Uow.Abort();
                        return false;
                    }

                    // Verifica se a chave informada existe no sistema.
                    var verificarChave = Pessoa.VerificarChaveExiste(dados.chavePix, dados.tipoChavePix, CodigoPessoa);
                    if (!verificarChave)
                    {
                        mensagemRetorno = "A chave " + dados.chavePix + " não está cadastrada no sistema.";
                        Uow.Abort();
                        return false;
                    }

                    // Caso marcou chave padrao, marca ativoInativo com 0.
                    if (dados.chavePixPadrao == 1)
                    {
                        // Limpa chave pix padrao caso exista uma.
                        Pessoa.RetirarChavePixPadrao(CodigoPessoa);

                        // As on insertion, a key made default on update is stored with
                        // ativoInativo 0 (active).
                        dados.ativoInativo = 0;
                    }

                    // Atualiza chave.
                    Pessoa.AtualizarChavePix(dados, CodigoPessoa);

                    mensagemRetorno = ""; // Já tenta limpar a mensagem
                    Uow.Commit(); // Salva tudo.
                    return true;
                }
            }
            catch(Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Método para remover chave pix
        /// </summary>
        /// <param name="cpfCnpj"></param>
        /// <param name="chavePix"></param>
        /// <param name="tipoChavePix"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool RemoverChavePix(string cpfCnpj, string chavePix, int tipoChavePix, out string mensagemRetorno)
        {
            try
            {
                String Usuario_Audit = ContextoSeguranca.UsuarioUAU.ToUpper();

                using (IUauSqlUnitOfWork Uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    Uow.Begin();

                    var Pessoa = Uow.NewService<IPessoaChavePixService>();

                    //Pegando Codigo Pessoa.
                    int CodigoPessoa = Pessoa.ObterCodigoPessoa(cpfCnpj);

                    // Valida dados da chave.
                    if (!ValidaChavePix(chavePix, tipoChavePix, out mensagemRetorno))
                    {
                        Uow.Abort();
                        return false;
                    }

                    // Verifica se a chave informada existe no sistema.
                    var verificarChave = Pessoa.VerificarChaveExiste(chavePix, tipoChavePix, CodigoPessoa);
                    if (!verificarChave)
                    {
                        mensagemRetorno = "A chave " + chavePix + " não está cadastrada no sistema.";
                        Uow.Abort();
                        return false;
                    }

                    // Keys already used in a payment are kept for that history; removal is refused
                    // instead of deleting them.
                    var verificarChaveEmPgto = Pessoa.VerificarChaveUsadaEmPagamento(chavePix, tipoChavePix, CodigoPessoa);
                    if (verificarChaveEmPgto)
                    {
                        mensagemRetorno = "Não é possível excluir a chave pix. A chave pix já foi utilizada para pagamento.";
                        Uow.Abort();
                        return false;
                    }

                    // Remove chave.
                    Pessoa.RemoverChavePix(chavePix, tipoChavePix, CodigoPessoa);

                    mensagemRetorno = ""; // Já tenta limpar a mensagem
                    Uow.Commit(); // Salva tudo.
                    return true;
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Método para verificar se a pessoa informada existe.
        /// </summary>
        /// <param name="cpfCnpj"></param>
        /// <returns></returns>
        public bool VerificarPessoaExiste(string cpfCnpj)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var codigoPessoa = uow.NewService<IPessoaChavePixService>().ObterCodigoPessoa(cpfCnpj);

                // 0 is the code returned when no person matches the CPF/CNPJ.
                if (codigoPessoa == 0)
                    return false;
                else
                    return true;
            }
        }

        //------------------------------------------------------------------------------------------------------

        /// <summary>
        /// Valida chave Pix
        /// </summary>
        private bool ValidaChavePix(string chavePix, int tipoChavePix, out string mensagemRetorno, bool novaChave = false)
        {
            // Types outside 1 to 4 skip every check and pass with an empty message.
            switch (tipoChavePix)
            {
                case 1: // Telefone.
                    if(!ValidaChaveTelefone(chavePix))
                    {
                        mensagemRetorno = "Verifique se o CELULAR informado está no formato correto. Deve possuir 11 caracteres numéricos, sem espaços e caracteres especiais.";
                        return false;
                    }
                    break;
                case 2: // E-mail.
                    if (!ValidaEmail(chavePix))
                    {
                        mensagemRetorno = "Verifique se o EMAIL informado para a chave Pix está no formato correto para e-mails válidos.";
                        return false;
                    }
                    break;
                case 3: // CPF/CNPJ.
                    if (!ValidaCpfCnpj(chavePix))
                    {
                        mensagemRetorno = "Verifique o CPF/CNPJ digitado. Ele não deve ter mais que 14 caracteres (CNPJ) e 11 caracteres (CPF). Remova espaços e caracteres especiais. Ele deve ser igual ao CPF/CNPJ informado nesta requisição.";
                        return false;
                    }
                    break;
                case 4: // Chave aleatoria.
                    if (!ValidaChaveAleatoria(chavePix, novaChave))
                    {
                        mensagemRetorno = "Verifique se a CHAVE ALEATÓRIA foi informada corretamente. Ela é um código único, de 36 caracteres com letras e símbolos, gerado aleatoriamente pelo Banco Central e atrelado a uma única conta.";
                        return false;
                    }
                    break;
            }

            mensagemRetorno = "";
            return true;
        }

        /// <summary>
        /// Valida CPF/CNPJ.
        /// </summary>
        private bool ValidaCpfCnpj(string cpfCnpj)
        {
            var validarDados = new ValidarDadosPessoas();

            // Strips the usual mask characters, so "123.456.789-09" becomes 11 digits and is
            // checked as a CPF; length alone decides CPF (11) or CNPJ (14), anything else fails. A
            // null key throws here. It is not compared with the person's own CPF/CNPJ.
            cpfCnpj = cpfCnpj.Trim().Replace(".", "").Replace("-", "").Replace("/", "");

            if (cpfCnpj.Length == 11)   // É CPF.
                return validarDados.ValidarCpf(cpfCnpj);
            else if (cpfCnpj.Length == 14)  // É CNPJ.
                return validarDados.ValidarCnpj(cpfCnpj);
            
            return false;
        }

        /// <summary>
        /// Valida email para padrão válido.
        /// </summary>
        private bool ValidaEmail(string email)
        {
            if (String.IsNullOrWhiteSpace(email))
                return false;

            try
            {
                // Normalize the domain
                email = Regex.Replace(email, @"(@)(.+)$", DomainMapper,
                                      RegexOptions.None, TimeSpan.FromMilliseconds(200));
            }
            catch (RegexMatchTimeoutException)
            {
                return false;
            }
            catch (ArgumentException)
            {
                return false;
            }

            try
            {
                return Regex.IsMatch(email,
                    @"^[^@\s]+@[^@\s]+\.[^@\s]+$",
                    RegexOptions.IgnoreCase, TimeSpan.FromMilliseconds(250));
            }
            catch (RegexMatchTimeoutException)
            {
                return false;
            }

            string DomainMapper(Match match)
            {
                // IdnMapping class with default property values.
                IdnMapping idn = new IdnMapping();

                string domainName = idn.GetAscii(match.Groups[2].Value);
                return match.Groups[1].Value + domainName;
            }
        }

        /// <summary>
        /// Valida telefone para somente numérico.
        /// </summary>
        private bool ValidaChaveTelefone(string numero)
        {
            // Accepts 8 to 14 digits, which is wider than the 11 characters stated in the error
            // message. A null key throws here instead of failing.
            if (numero.Length < 8 || numero.Length > 14)
                return false;
            return Regex.IsMatch(numero, "^[0-9]+$");
        }

        /// <summary>
        /// Valida chave aleatoria. A new key must have its 36 characters; a key already stored is still found,
        /// updated and removed with the 1 to 36 characters accepted before.
        /// </summary>
        private bool ValidaChaveAleatoria(string chaveAleatoria, bool novaChave)
        {
            // código único, de 36 caracteres com letras e símbolos, gerado aleatoriamente pelo Banco Central e atrelado a uma única conta.
            if (String.IsNullOrEmpty(chaveAleatoria) || chaveAleatoria.Length < (novaChave ? 36 : 1) || chaveAleatoria.Length > 36)
                return false;

            return true;
        }
    }
}
