using Talledex.UAU.EmprestimoFolha.Interfaces.Servicos;
using System.Collections.Generic;

namespace Talledex.UAU.EmprestimoFolha.Interfaces.Proxy
{
    /// <summary>
    /// Loan operations that compare UAU company and employee data with the E-Consignado registry.
    /// </summary>
    public interface IEmprestimoFolhaProxy
    {
        /// <summary>
        /// Recupera as rubricas cadastradas no EMPRESTIMO_FOLHA_GERAIS que ainda não estão cadastradas no E-Consignado
        /// </summary>
        /// <returns>Lista Codigo, Descricao que ainda não estão cadastratas no EMPRESTIMO_FOLHA_GERAIS</returns>
        List<(string Codigo, string Descricao)> ConsultarRubricasGeraisNaoFixasEconsignado();

        /// <summary>
        /// Busca das empresas não encontradas que não estão no E-Consignado
        /// </summary>
        /// <param name="listaEmpresas">Lista de empresas a pesquisa</param>
        List<string> ConsultarEmpresasNaoEncontradasEConsignado(List<string> listaEmpresas);

        /// <summary>
        /// Busca dos funcionários não encontrados que não estão no E-Consignado
        /// </summary>
        /// <param name="listaFuncionarios">Lista CPF e matrícula a pesquisa</param>
        List<(string Cpf, string Matricula)> ConsultarFuncionariosNaoEncontradosEConsignado(List<(string Cpf, string Matricula)> listaFuncionarios);

        /// <summary>Faz validação de integridade dos dados de funcionários cadastrados no eConsignado em comparação aos dados de empregados do UAU</summary>
        /// <param name="listaValidacao">Empresa, CPF, matrícula e início do contrato</param>
        /// <returns>Lista CPF, matrícula e competência dos funcionários sem correspondência</returns>
        List<(string Cpf, string Matricula, string Competencia)> ValidarConsistenciaFuncionariosEmpresas(List<(string EmpresaNumero, string Cpf, string Matricula, string DataInicioContrato)> listaValidacao);

        /// <summary>
        /// Each tuple is one validation row of six text columns; the result is the actions column
        /// content.
        /// </summary>
        string PreencherColunaAcoes(List<(string EmpresaNumero, string Cpf, string Matricula, string contrato, string competenciaValidFimDesconto, string competenciaValidInicio)> listaValidacao);

        /// <summary>
        /// Na verificação de consistência, por exemplo, quando tiver
        /// Colaborador com nome não consistente :
        /// CPF, Nome UAU, Nome E-CONSIGNADO
        /// essa string deverá ser separada por ; cada campo será uma coluna. 
        /// </summary>
        string RetornaMensagemOrganizaMensagensEmColunas(string mensagem);
        /// <summary>
        /// Returns whether the loan item was processed; mensagem carries the outcome text either
        /// way.
        /// </summary>
        bool ProcessarEmprestimos(object itemEmprestimo, out string mensagem);
    }
}
