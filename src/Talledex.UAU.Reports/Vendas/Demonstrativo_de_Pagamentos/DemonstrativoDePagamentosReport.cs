using System.Collections.Generic;
using System.Data;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Vendas.Demonstrativo_de_Pagamentos.Modelos;

namespace Talledex.UAU.Reports.Vendas.Demonstrativo_de_Pagamentos
{
    /// <summary>
    /// Statement of the amounts paid (IRPF/IRPJ) of the base year: one block for each row of table "Parcelas" of the
    /// data set given (one row for each sale and unit) with the company, the sale's date and value, what was owed at
    /// the end of the year, paid before it and paid in it (each also without the cost instalments), and the unit.
    /// The blocks' labels are added to the detail band with their text set here from the model, and the model alone
    /// is the data source, so the detail band prints once and no field is bound.
    /// </summary>
    public class DemonstrativoDePagamentosReport : UAUReportsObject
    {
        public override string TituloReport => "Demonstrativo de valores pagos (IRPF/IRPJ)";

        /// <summary>
        /// Reads "dadosDemonstrativo" (the DataSet of the statement, with no table when no instalment was found),
        /// "anoBase" (int) and "ocultarDadosVenda" (bool: true leaves out the sale's data and amounts).
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            var dados = (DataSet)parametros["dadosDemonstrativo"];
            var anoBase = (int)parametros["anoBase"];
            var ocultarDadosVenda = (bool)parametros["ocultarDadosVenda"];

            var demonstrativo = new DemonstrativoDePagamentosModelReport();
            if (dados.Tables.Contains("Parcelas"))
                foreach (DataRow row in dados.Tables["Parcelas"].Rows)
                    demonstrativo.Parcelas.Add(new ParcelasDemonstrativoDePagamentosDetailModelReport(row));

            xrlSubtitulo.Text = $"Ano Base {anoBase} - Exercício de {anoBase + 1}";
            foreach (var parcela in demonstrativo.Parcelas)
            {
                xrlDescricaoEmpresa.Text = parcela.descricaoEmpresa;
                AdicionarLinha("Dados da empresa");
                AdicionarLinha($"Nome da Empresa: {parcela.Desc_emp}");
                AdicionarLinha($"CNPJ: {parcela.CGC_emp}");
                AdicionarLinha($"Endereço: {parcela.enderecoEmp}");
                AdicionarLinha($"Inscrição Estadual: {parcela.IE_emp}   Inscrição Municipal: {parcela.InscrMunic_emp}");
                if (!ocultarDadosVenda)
                {
                    AdicionarLinha("Dados da venda");
                    AdicionarLinha($"Data venda: {parcela.Data_Ven:dd/MM/yyyy}   Valor venda: {parcela.ValorProvisao_Ven:N2}");
                    AdicionarLinha($"Saldo Devedor: {parcela.VlrSaldoDevedor:N2}   Saldo devedor sem custas: {parcela.VlrSaldoDevedorSemCusta:N2}");
                    AdicionarLinha($"Valor pago até {anoBase - 1}: {parcela.VlrPGExcAnterior:N2}   Valor pago sem custas até {anoBase - 1}: {parcela.VlrPGExcAnteriorSemCusta:N2}");
                    AdicionarLinha($"Pago em {anoBase}: {parcela.VlrPGnoAnoBase:N2}   Pago sem custas em {anoBase}: {parcela.VlrPGnoAnoBaseSemCusta:N2}");
                }
                AdicionarLinha("Dados da unidade");
                AdicionarLinha($"Obra: {parcela.descr_obr}");
                AdicionarLinha($"Identificador: {parcela.Identificador}   Endereço: {parcela.enderecoUnid}");
            }

            StartReport(demonstrativo);
        }
    }
}
