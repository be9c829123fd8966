using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    /// <summary>
    /// Efetua a manipulação dos Códigos de Impostos .
    /// </summary>
    public interface ICodigoImpostoService
    {

        /// <summary>
        /// Efetua a consulta dos registros pelo tipo de imposto
        /// </summary>
        /// <param name="value">Tipo de Imposto</param>
        /// <returns>Entidade com os dados da consulta</returns>
        IEnumerable<ICodigoImposto> ObtemPorTipoImposto(int value);

        /// <summary>
        /// Listar todas os Códigos de impostos
        /// </summary>
        /// <returns>Lista de Códigos de Impostos</returns>
        IEnumerable<ICodigoImposto> Listar();

        /// <summary>
        /// Efetua a exclusão do registro pelo tipo de imposto
        /// </summary>
        /// <param name="value">Código do Imposto</param>
        /// <returns>True, se houve sucesso</returns>
        bool Excluir(int value);

        /// <summary>
        /// Efetua a atualização do registro
        /// </summary>
        /// <param name="value">Códigos de Impostos</param>
        /// <returns>True, se houve sucesso</returns>
        bool Atualizar(ICodigoImposto value);

        /// <summary>
        /// Insere registro de Código de Imposto
        /// </summary>
        /// <param name="value">Códigos de Impostos</param>
        /// <returns>True, se houve sucesso</returns>
        bool Inserir(ICodigoImposto value);
    }
}
