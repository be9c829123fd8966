/*
 * Manages RabbitMQ connection settings stored in SQL, with passwords held AES-encrypted: saving
 * encrypts, listing decrypts, and the connection test opens a RabbitMQ unit of work with the given
 * values. Each method opens its own unit of work, and only saving and deleting run inside Begin
 * and Commit. Decryption depends on the current user having EmiteRelatorio access to the
 * GERABBITMQ program. Without it, listed passwords come back still encrypted.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.RabbitMQ.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.RabbitMQ.RabbitMQ
{
    public class RabbitMQConfig : IRabbitMQConfig
    {
        #region - Members -

        /// <summary>
        /// Program code whose EmiteRelatorio permission DescriptografarSenha checks before
        /// decrypting.
        /// </summary>
        private static string PROGRAMA_PERMISSAO = "GERABBITMQ";
        #endregion

        #region - Methods -

        public IRabbitMQUAU ConsultarConfiguracao(int value)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var script = uow.NewService<IRabbitMQUauService>();

                // The password is returned as stored, without passing through
                // DescriptografarSenha; the result is the first match, or null when none matches.
                return script.ConsultarConfiguracao(value).FirstOrDefault();
            }
        }

        public IEnumerable<IRabbitMQUAU> ConsultarTodos()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var script = uow.NewService<IRabbitMQUauService>();

                var retorno = script.ConsultarConfiguracao();
                // Each item's Senha_rmq is overwritten in place with the decrypted text, or with
                // the same ciphertext when the user lacks permission.
                foreach (var item in retorno)
                {
                    string desCrip = DescriptografarSenha(item.Senha_rmq);
                    item.Senha_rmq = desCrip;
                }
                return retorno;
            }
        }

        public IResultValue<string> ExecutarTesteConexao(IRabbitMQUAU value)
        {
            var result = ResultValueEx.NewResultValue<string>();
            try
            {
                // Only opening the connection is tested: the unit of work is disposed at once, and
                // reaching the inner block counts as success.
                using (UauUnitOfWorkEx.RabbitNewUnitOfWork(value.Host_rmq, value.User_rmq, value.Senha_rmq, value.Porta_rmq))
                {
                    result.AddResultValid("Conexão realizada com sucesso.");
                    result.Status = StatusReturn.Sucesso;
                }
            }
            catch (Exception ex)
            {
                // When the exception wraps another, only the inner one is added as the error and
                // the outer one is dropped.
                if (ex.InnerException != null)
                    result.AddError(ex.InnerException);
                else
                    result.AddError(ex);

                result.Status = StatusReturn.Error;
            }

            return result;
        }
        public void ExcluirConfiguracao(IRabbitMQUAU value)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var script = uow.NewService<IRabbitMQUauService>();
                uow.Begin();
                script.ExcluirRabbitMQ(value);
                uow.Commit();
            }
        }

        public void GravarConfiguracao(IRabbitMQUAU value)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                if (value.Porta_rmq == 0)
                {
                    // Atribuir porta padrão rabbit se não for informada.
                    value.Porta_rmq = 5672;
                }

                var script = uow.NewService<IRabbitMQUauService>();
                uow.Begin();

                // The value object is mutated: after saving, its Senha_rmq holds ciphertext. A
                // password equal to the stored ciphertext is kept as is.
                var salva = value.Num_rmq > 0 ? script.ConsultarConfiguracao(value.Num_rmq).FirstOrDefault() : null;
                // Example: an entry listed through ConsultarTodos by a user with permission
                // carries plain text, which differs from the stored ciphertext, so it is encrypted
                // again. Without permission the listed ciphertext equals the stored one and is
                // kept, so it is not encrypted twice. A new entry (Num_rmq of zero or less) has
                // salva null and is always encrypted.
                if (salva == null || salva.Senha_rmq != value.Senha_rmq)
                {
                    var senhaCriptografada = EncriptografarSenha(value.Senha_rmq);
                    value.Senha_rmq = senhaCriptografada;
                }

                // Se o num_rmq for -1 é uma opção nova sendo inserida.
                if(value.Num_rmq > 0)
                {
                    // On update only the alteration user and date are stamped here.
                    value.UsuarioAlteracao_rmq = ContextoSeguranca.UsuarioUAU;
                    value.DataAlteracao_rmq = DateTime.Now;
                    script.AlterarRabbitMQ(value);
                }
                else
                {
                    value.UsuarioCriacao_rmq = ContextoSeguranca.UsuarioUAU;
                    value.DataCriacao_rmq = DateTime.Now;
                    // A new entry starts with no alteration date.
                    value.DataAlteracao_rmq = null;
                    script.InserirRabbitMQ(value);
                }
                
                // If any earlier step throws, Commit is skipped, yet value may already hold the
                // encrypted password and the stamped fields.
                uow.Commit();
            }
        }

        /// <summary>
        /// A new crypto object is created through the service factory on every call.
        /// </summary>
        private static string EncriptografarSenha(string senhaAtual) => FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>().AlgorithmAes.Encriptografar(senhaAtual);

        public string DescriptografarSenha(string senhaCriptografada)
        {
            // On a failed permission check the input is returned unchanged, so the caller gets
            // ciphertext through the same string result as plain text.
            if (!UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, PermissaoAcesso.EmiteRelatorio))
                return senhaCriptografada;

            var saida = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>().AlgorithmAes.Descriptografar(senhaCriptografada);
            
            return saida;
        }
        #endregion
    }
}
