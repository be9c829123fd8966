/*
 * Manages base-of-calculation reducer records through IRedutoresBaseCalculoService, opening a
 * fresh unit of work for each call. Write methods begin the unit of work, call the service and
 * commit before returning, while the read calls the service without Begin. Validation is separate:
 * ValidarDados runs the IValidacaoDados list built in the constructor, which holds one
 * ValidacaoRedutoresBaseCalculo. None of the write methods call it, so callers that need
 * validation run it first.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using Talledex.UAU.Fiscal.Impostos.Bases;

namespace Talledex.UAU.Fiscal.Impostos.RedutoresBaseCalculo
{
    public class GerenciadorRedutoresBaseCalculo : IGerenciadorRedutoresBaseCalculo
    {
        /// <summary>
        /// ValidarDados runs these validations in list order; new IValidacaoDados entries are added
        /// in the constructor.
        /// </summary>
        private readonly IEnumerable<IValidacaoDados> validacoesDados;

        public GerenciadorRedutoresBaseCalculo()
        {
            this.validacoesDados = new List<IValidacaoDados>
            {
                new Servicos.Validacoes.RedutoresBaseCalculo.ValidacaoRedutoresBaseCalculo()
            };
        }

        /// <summary>
        /// Stops at the first failing validation and returns its message. The message is empty only
        /// when all validations pass, including when the list is empty.
        /// </summary>
        public bool ValidarDados(IRedutoresBaseCalculo dados, out string mensagemErro)
        {
            foreach (var validacao in validacoesDados)
            {
                if (!validacao.Validar(dados, out mensagemErro))
                    return false;
            }

            mensagemErro = string.Empty;
            return true;
        }

        /// <summary>
        /// Returns the count the service reports; Commit is reached only if the service call
        /// returns without throwing.
        /// </summary>
        public int AlterarRedutoresBaseCalculo(IEnumerable<IRedutoresBaseCalculo> redutoresBaseCalculo)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var redutoresBaseCalculoService = unitOfWork.NewService<IRedutoresBaseCalculoService>();

                unitOfWork.Begin();

                var resultado = redutoresBaseCalculoService.AlterarRedutoresBaseCalculo(redutoresBaseCalculo);

                unitOfWork.Commit();

                return resultado;
            }
        }

        public IEnumerable<IRedutoresBaseCalculo> BuscarRedutoresBaseCalculo()
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var redutoresBaseCalculoService = unitOfWork.NewService<IRedutoresBaseCalculoService>();
                var result = redutoresBaseCalculoService.BuscarRedutoresBaseCalculo();
                return result;
            }
        }

        public int ExcluirRedutoresBaseCalculo(IEnumerable<IRedutoresBaseCalculo> redutoresBaseCalculo)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var redutoresBaseCalculoService = unitOfWork.NewService<IRedutoresBaseCalculoService>();

                unitOfWork.Begin();

                var resultado = redutoresBaseCalculoService.ExcluirRedutoresBaseCalculo(redutoresBaseCalculo);

                unitOfWork.Commit();

                return resultado;
            }
        }

        public void IncluirRedutoresBaseCalculo(IEnumerable<IRedutoresBaseCalculo> redutoresBaseCalculo)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var redutoresBaseCalculoService = unitOfWork.NewService<IRedutoresBaseCalculoService>();

                unitOfWork.Begin();

                redutoresBaseCalculoService.CadastrarRedutoresBaseCalculo(redutoresBaseCalculo);

                unitOfWork.Commit();
            }
        }

        /// <summary>
        /// Creates an unsaved entity through UAUDataEx for the caller to fill before
        /// IncluirRedutoresBaseCalculo.
        /// </summary>
        public IRedutoresBaseCalculo NovoRedutoresBaseCalculo()
        {
            return UAUDataEx.CreateInstance<IRedutoresBaseCalculo>();
        }
    }
}
