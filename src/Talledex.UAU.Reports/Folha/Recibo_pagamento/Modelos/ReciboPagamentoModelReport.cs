/*
 * Holds the models of the pay receipt report. ReciboPagamentoDetailModelReport carries one receipt
 * line with employee, company, work site, bank and tax base data. ReciboPagamentoModelReport wraps
 * a collection of those lines, created empty by its constructor so it can be filled without a null
 * check.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Folha.Recibo_pagamento.Modelos
{
    /// <summary>
    /// Ignoring letter case, the property names match the column aliases of the query that
    /// FactoryQueryRecibo builds, so each selected column has a property of the same name.
    /// </summary>
    public class ReciboPagamentoDetailModelReport
    {
        public int CodigoEmpresa { get; set; }
        public string CodigoObra { get; set; }
        public DateTime DataFolha { get; set; }
        public int NumCap { get; set; }
        public double FGTS { get; set; }
        public double BaseFGTS { get; set; }
        public double BaseINSS { get; set; }
        public double BaseIRRF { get; set; }
        public double ValSalBase { get; set; }
        public string Matricula { get; set; }
        public DateTime DataAdmissao { get; set; }
        public string TipoSalario { get; set; }
        public string NomePessoa { get; set; }
        public string CPFPessoa { get; set; }
        public string DescricaoDptoCapacitacao { get; set; }
        public string DescricaoDptoDoCalculo { get; set; }
        public string DescricaoCargoCapacitacao { get; set; }
        public string DescricaoCargoDoCalculo { get; set; }
        public string DescricaoFuncaoCapacitacao { get; set; }
        public string CboCapacitacao { get; set; }
        public string DescricaoFuncaoDoCalculo { get; set; }
        public string CboDoCalculo { get; set; }
        public string DescricaoEmpresa { get; set; }
        public string CGCEmpresa { get; set; }
        public string EnderecoEmpresa { get; set; }
        public string SetorEmpresa { get; set; }
        public string CidadeEmpresa { get; set; }
        public string UFEmpresa { get; set; }
        public string CEPEmpresa { get; set; }
        public string DescricaoObra { get; set; }
        public string EnderecoObra { get; set; }
        public string SetorObra { get; set; }
        public string CidadeObra { get; set; }
        public string UFObra { get; set; }
        public string CEPObra { get; set; }
        public string CNOObra { get; set; }
        public int TipoDeConta { get; set; }
        public string Conta { get; set; }
        public string Agencia { get; set; }
        public string NomeAgencia { get; set; }
        public string CodigoBanco { get; set; }
        public string NomeDobanco { get; set; }
        public string TipoDeRecibo { get; set; }

        public string EnderecoEmpresaObra { get; set; }
        public string FuncaoOuCargo { get; set; }
        /// <summary>
        /// The query fills this column with the consignment warning text when a loan movement that
        /// month differs from its installment value. It is an empty string when none differ and
        /// null when there is no such movement.
        /// </summary>
        public string MostraAvisoEConsignado { get; set; }

        /// <summary>
        /// The query selects this as the constant 1.
        /// </summary>
        public int via { get; set; }
        
        /// <summary>
        /// Taken from Qtde_PDC of the code 282 lines, which is null in the query when no line
        /// matches.
        /// </summary>
        public double Vale { get; set; }
    }

    internal class ReciboPagamentoModelReport
    {
        public ReciboPagamentoModelReport()
        {
            ReciboPagamento = new List<ReciboPagamentoDetailModelReport>();
        }
        public ICollection<ReciboPagamentoDetailModelReport> ReciboPagamento { get; set; }
    }
}
