/*
 * Exposes account-link operations by opening a new SQL unit of work per call and delegating to the
 * IContaVinculoService it provides. The write and loop-check methods copy the caller's object
 * field by field into a fresh IContaVinculo built by FabricaServicos. Along the way both account
 * numbers go through FormatarConta. These methods then begin a transaction, call the service and
 * commit. Exceptions from them and from FormatarConta surface as a plain Exception that holds only
 * the original message.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.ContaVinculo
{
    public class ContaVinculo : Interfaces.ContaVinculo.IContaVinculo
    {
        public IEnumerable<IContaVinculoLookUpDTO> ConsultarContasSelect(int empresa, int banco)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IContaVinculoService>().ConsultarContasSelect(empresa, banco);
            }
        }
        public IEnumerable<IContaVinculo> ConsultarContasVinculadas(int empresa, int banco, string conta)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The account is normalized before the lookup, so "00045-6" reaches the service as
                // "45-6" and callers may pass it with leading zeros.
                return uow.NewService<IContaVinculoService>().ConsultarContasVinculadas(empresa, banco, FormatarConta(conta));
            }
        }

        public IContaVinculoDTO ConsultarDadosEmpresa(int empresa, int banco, string conta)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Unlike ConsultarContasVinculadas, this method passes conta to the service as
                // given, without FormatarConta.
                return uow.NewService<IContaVinculoService>().ConsultarDadosEmpresa(empresa, banco, conta);
            }
        }
        public void VincularNovaConta<T>(T dadosNovaConta) where T : class, IContaVinculo
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // The transaction is begun before the service is created, and Commit below
                    // runs only if every step up to it completes without throwing.
                    uow.Begin();
                    IContaVinculoService svc = uow.NewService<IContaVinculoService>();
                    // A fresh instance is filled rather than passing dadosNovaConta on, so the
                    // caller's object keeps its unformatted account numbers.
                    IContaVinculo contaVinculo = FabricaServicos.CriarInstanciaObjeto<IContaVinculo>();
                    contaVinculo.NovaConta_cv = FormatarConta(dadosNovaConta.NovaConta_cv);
                    contaVinculo.UsrCad_cv = dadosNovaConta.UsrCad_cv;
                    contaVinculo.Status_cv = dadosNovaConta.Status_cv;
                    contaVinculo.UsrExc_cv = dadosNovaConta.UsrExc_cv;
                    contaVinculo.DataCad_cv = dadosNovaConta.DataCad_cv;
                    contaVinculo.DataExc_cv = dadosNovaConta.DataExc_cv;
                    contaVinculo.Empresa_cv = dadosNovaConta.Empresa_cv;
                    contaVinculo.Banco_cv = dadosNovaConta.Banco_cv;
                    contaVinculo.Conta_cv = FormatarConta(dadosNovaConta.Conta_cv);

                    svc.VincularNovaConta(contaVinculo);

                    uow.Commit();
                }
            }
            catch (Exception ex)
            {
                // Rethrowing as a plain Exception keeps only the message, so callers lose the
                // original exception type, inner exception and stack trace.
                throw new Exception(ex.Message);
            }
            

        }
        public void Desvincular<T>(T dadosContaVinculo) where T : class, IContaVinculo
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    uow.Begin();

                    IContaVinculoService svc = uow.NewService<IContaVinculoService>();
                    // Uses the same copy-and-format steps as VincularNovaConta; only the service
                    // call differs.
                    IContaVinculo contaVinculo = FabricaServicos.CriarInstanciaObjeto<IContaVinculo>();

                    contaVinculo.NovaConta_cv = FormatarConta(dadosContaVinculo.NovaConta_cv);
                    contaVinculo.Status_cv = dadosContaVinculo.Status_cv;
                    contaVinculo.UsrCad_cv = dadosContaVinculo.UsrCad_cv;
                    contaVinculo.DataCad_cv = dadosContaVinculo.DataCad_cv;
                    contaVinculo.UsrExc_cv = dadosContaVinculo.UsrExc_cv;
                    contaVinculo.DataExc_cv = dadosContaVinculo.DataExc_cv;
                    contaVinculo.Empresa_cv = dadosContaVinculo.Empresa_cv;
                    contaVinculo.Banco_cv = dadosContaVinculo.Banco_cv;
                    contaVinculo.Conta_cv = FormatarConta(dadosContaVinculo.Conta_cv);

                    svc.Desvincular(contaVinculo);

                    uow.Commit();
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message);
            }

        }

        public bool PodeGerarLoopRelacionamento<T>(T dadosNovaConta) where T : class, IContaVinculo
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    uow.Begin();
                    IContaVinculoService svc = uow.NewService<IContaVinculoService>();
                    IContaVinculo contaVinculo = FabricaServicos.CriarInstanciaObjeto<IContaVinculo>();
                    contaVinculo.NovaConta_cv = FormatarConta(dadosNovaConta.NovaConta_cv);
                    contaVinculo.UsrCad_cv = dadosNovaConta.UsrCad_cv;
                    contaVinculo.Status_cv = dadosNovaConta.Status_cv;
                    contaVinculo.UsrExc_cv = dadosNovaConta.UsrExc_cv;
                    contaVinculo.DataCad_cv = dadosNovaConta.DataCad_cv;
                    contaVinculo.DataExc_cv = dadosNovaConta.DataExc_cv;
                    contaVinculo.Empresa_cv = dadosNovaConta.Empresa_cv;
                    contaVinculo.Banco_cv = dadosNovaConta.Banco_cv;
                    contaVinculo.Conta_cv = FormatarConta(dadosNovaConta.Conta_cv);

                    // The answer is read before Commit, so if the commit throws, the caller gets
                    // the exception instead of the result.
                    bool loopRelacionamento = svc.PodeGerarLoopRelacionamento(contaVinculo);

                    uow.Commit();

                    return loopRelacionamento;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message);
            }

        }
        /// <summary>
        /// Normalizes an account of the form number-digit. Leading zeros are trimmed from the part
        /// before the first hyphen, and that part becomes "0" if nothing is left. The part after
        /// the hyphen is then appended, and any further hyphen-separated parts are dropped.
        /// </summary>
        public string FormatarConta(string conta)
        {
            string contaNumero;
            string contaConverterString;

            try
            {
                // A null conta fails here, and a conta without a hyphen fails at conteudoConta[1].
                // Both cases end in the rethrow below.
                string[] conteudoConta = conta.Split('-');
                contaConverterString = conteudoConta[0].TrimStart(new Char[] { '0' });
                if (string.IsNullOrEmpty(contaConverterString))
                {
                    // Keeps an all-zero number from collapsing to "-7": "000-7" yields "0-7".
                    contaConverterString = "0";
                }
                // For example, "0012-3" gives "12-3", and "12-3-4" gives "12-3".
                contaNumero = contaConverterString + "-" + conteudoConta[1];

                return contaNumero;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message);
            }
        }
    }
}
