#region USING
using Talledex.UAU.ChavePix.AppServices.ChavePixPessoas.Interfaces;
using Talledex.UAU.ChavePix.Interfaces;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;
#endregion

namespace Talledex.UAU.ChavePix.AppServices.ChavePixPessoas
{
    /// <summary>
    /// Thin wrapper over IChavePixService; every operation delegates to it and only maps between
    /// the application-facing interfaces and the data-layer DTO.
    /// </summary>
    public class ChavePixPessoasService : AppService.Core.AppInicialize.ServicesBase
    {
        #region METODOS

        private IChavePixService chavePixService = null;

        public ChavePixPessoasService()
        {
            // The dependency is resolved through the factory at construction, so every instance
            // holds its own IChavePixService for its whole lifetime.
            chavePixService = FabricaServicos.CriarInstanciaObjeto<IChavePixService>();
        }

        /// <summary>
        /// Valida a permissão de acesso informada para aprovação
        /// </summary>
        /// <param name="tipoPermissao"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool ValidarPermissaoParaAprovacao(PermissaoAcesso tipoPermissao, out string mensagemRetorno)
        {
            string msgRetorno = string.Empty;

            // The message is passed on whether validation succeeds or fails, so callers can show
            // it in both cases.
            if (!chavePixService.ValidarPermissoes(tipoPermissao, out msgRetorno))
            {
                mensagemRetorno = msgRetorno;
                return false;
            }

            mensagemRetorno = msgRetorno;
            return true;
        }

        /// <summary>
        /// Cria novo objeto
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public IDadosChavePixPessoa CreateDadosChavePix(dynamic value)
        {
            // Binding is dynamic: a missing member on value fails only at run time, inside the
            // DadosChavePixPessoa constructor.
            return new DadosChavePixPessoa(value);
        }

        /// <summary>
        /// Obtém chaves pix vinculada a um cpf ou cnpj
        /// </summary>
        /// <param name="cpfCnpj"></param>
        /// <returns></returns>
        public List<T> ObterChavesPix<T>(string cpfCnpj) where T : IRetornoDadosChavePixPessoa
        {
            // cpfCnpj is not included in the result items; callers already know it from the
            // argument.
            var listaRetorno = chavePixService.ObterChavesPix(cpfCnpj).Select(x =>
            {
                // T needs a public parameterless constructor, or Activator throws at run time,
                // because the generic constraint does not enforce it.
                T retorno = Activator.CreateInstance<T>();
                retorno.ativoInativo    = x.ativoInativo;
                retorno.chavePix        = x.chavePix;
                retorno.chavePixPadrao  = x.chavePixPadrao;
                retorno.tipoChavePix    = x.tipoChavePix;

                return retorno;
            }).ToList();

            return listaRetorno;
        }

        /// <summary>
        /// Cadastrar chave pix para um cpf ou cnpj
        /// </summary>
        /// <param name="dadosChavePix"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool CadastrarChavePix<T>(T dadosChavePix, out string mensagemRetorno) where T : IDadosChavePixPessoa
        {
            string msgRetorno = "";

            // The caller's object is copied into a new DTO from the data service, so the data
            // layer never receives the caller's instance.
            var dtoRequest = ObterDadosRequest(dadosChavePix);

            if (!chavePixService.InserirChavePix(dtoRequest, out msgRetorno))
            {
                mensagemRetorno = msgRetorno;
                return false;
            }

            mensagemRetorno = msgRetorno;
            return true;
        }

        /// <summary>
        /// Atualizar chave pix para um cpf ou cnpj
        /// </summary>
        /// <param name="dadosChavePix"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool AtualizarChavePix<T>(T dadosChavePix, out string mensagemRetorno) where T : IDadosChavePixPessoa
        {
            string msgRetorno = "";

            // Update uses the same field mapping as insert, including cpfCnpj, so both operations
            // send all five fields.
            var dtoRequest = ObterDadosRequest(dadosChavePix);

            if (!chavePixService.AtualizarChavePix(dtoRequest, out msgRetorno))
            {
                mensagemRetorno = msgRetorno;
                return false;
            }

            mensagemRetorno = msgRetorno;
            return true;
        }

        /// <summary>
        /// Remover chave pix para um cpf ou cnpj
        /// </summary>
        /// <param name="cpfCnpj"></param>
        /// <param name="chavePix"></param>
        /// <param name="tipoChavePix"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool RemoverChavePix(string cpfCnpj, string chavePix, int tipoChavePix, out string mensagemRetorno)
        {
            string msgRetorno = "";

            // The key is identified by the combination of tax number, key value and key type.
            if (!chavePixService.RemoverChavePix(cpfCnpj, chavePix, tipoChavePix, out msgRetorno))
            {
                mensagemRetorno = msgRetorno;
                return false;
            }

            mensagemRetorno = msgRetorno;
            return true;
        }


        /// <summary>
        /// Converter objeto enviado para DTO, para ser utilizado em DAL
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="dadosChavePix"></param>
        /// <returns></returns>
        private Dal.Interfaces.Dto.IChavePixPessoasDto ObterDadosRequest<T>(T dadosChavePix) where T : IDadosChavePixPessoa
        {
            // The DTO comes from the data service rather than being created here, so this layer
            // does not depend on a concrete DTO class.
            var retorno = chavePixService.CreateNewChavePixPessoasDto();

            retorno.ativoInativo    = dadosChavePix.ativoInativo;
            retorno.chavePix        = dadosChavePix.chavePix;
            retorno.chavePixPadrao  = dadosChavePix.chavePixPadrao;
            retorno.cpfCnpj         = dadosChavePix.cpfCnpj;
            retorno.tipoChavePix    = dadosChavePix.tipoChavePix;

            return retorno;
        }

        /// <summary>
        /// Verificar se cpf ou cnpj existe na CHAVEPIXPESSOAS
        /// </summary>
        /// <param name="cpfCnpj"></param>
        /// <returns></returns>
        public bool VerificarPessoaExiste(string cpfCnpj)
        {
            return chavePixService.VerificarPessoaExiste(cpfCnpj);
        }

        #endregion



    }
}
