/*
 * Contract for the employer consignment query, returning raw response text and an error message.
 */
using System;

namespace Talledex.UAU.EmprestimoFolha.Interfaces.Servicos
{
    public interface IDataprevApiService
    {
        string DadosConsignacoesEmpregador(string cnpj, DateTime? referencia, out string retornoMensagem);
    }
}
