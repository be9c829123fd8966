using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Vendas.GerarPDFExtratoCliente.Modelos;

namespace Talledex.UAU.Reports.Vendas.GerarPDFExtratoCliente
{
    /// <summary>
    /// The client's statement of a sale (ExtratoDoCliente/GerarPDFExtratoClienteV2): the sale's header, holders and
    /// items, its instalments received and to receive with their totals, showing the columns that the client view of
    /// the statement checks ("configuracaoCliente"). Each line is a label whose text is set here from the model.
    /// </summary>
    public class GerarPDFExtratoClienteReport : UAUReportsObject
    {
        private static readonly CultureInfo Cultura = new CultureInfo("pt-BR");

        private Dictionary<string, object> configuracao;

        public override string TituloReport => "Extrato do Cliente";

        /// <summary>
        /// Reads "dadosDemonstrativo" (the DataSet with the tables Cabecalho, Parcelas, Titular and ItensRecebidas),
        /// "dataCalculo", "cessoDireito", "configuracaoCliente" and "DescricaoEmpreendimento".
        /// </summary>
        public override void Carregar(Dictionary<string, object> parametros)
        {
            var modelo = new GerarPDFExtratoClienteModelReport((DataSet)parametros["dadosDemonstrativo"]);
            modelo.cessoDireito = Convert.ToDouble(parametros["cessoDireito"]);
            configuracao = (Dictionary<string, object>)parametros["configuracaoCliente"];

            xrlSubtitulo.Text = parametros["DescricaoEmpreendimento"] as string;
            xrlDescricaoEmpresa.Text = modelo.Parcelas.FirstOrDefault()?.DescricaoEmpresa;

            foreach (var cabecalho in modelo.Cabecalho)
            {
                AdicionarLinha($"Cliente: {cabecalho.Cliente}");
                AdicionarLinha($"Venda: {cabecalho.Venda}   Data da venda: {Data(cabecalho.DataVenda)}   Obra: {cabecalho.Obra}   Empresa: {cabecalho.Empresa}" +
                    (Exibir("ValorDaVenda") && !Exibir("OcultarTotal") ? $"   Valor da venda: {Valor(cabecalho.ValorVenda)}" : ""));
                if (cabecalho.Endereco != "")
                    AdicionarLinha($"Endereço: {cabecalho.Endereco}, {cabecalho.NumeroEnd} - {cabecalho.Setor} - {cabecalho.Cidade}/{cabecalho.UF} - CEP: {cabecalho.CEP}");
                string telefones = string.Join(" / ", new[] { cabecalho.FoneRes, cabecalho.FoneCel, cabecalho.FoneCom }.Where(f => f != ""));
                if (telefones != "")
                    AdicionarLinha($"Telefones: {telefones}");
            }
            AdicionarLinha($"Data de cálculo: {Data(Convert.ToDateTime(parametros["dataCalculo"]))}");

            foreach (var titular in modelo.Titular)
                AdicionarLinha($"Titular: {titular.Cliente_CVen} - {titular.Cliente}   CPF/CNPJ: {titular.CpfCnpjCliente_CVen}   Participação: {titular.PorcTitular_CVen.ToString("N2", Cultura)}%");

            foreach (var item in modelo.ItensRecebidas)
                AdicionarLinha($"Produto: {item.Produto_itr} - {item.Descricao_psc}" + (Exibir("ocultarPersonalizacao") ? "" : $"   Unidade: {item.Identificador_unid}") +
                    $"   Quantidade: {item.Qtde_itr.ToString("N2", Cultura)}" + (Exibir("OcultarPreco") ? "" : $"   Preço: {item.PrecoProc_itr.ToString("N2", Cultura)}") +
                    (Exibir("OcultarTotal") ? "" : $"   Total: {item.TotalProduto.ToString("N2", Cultura)}") + (Exibir("OcultarContrato") ? "" : $"   Contrato: {item.Contrato_itr}"));

            // Origin 1: received; origin 0: to receive.
            Parcelas("Parcelas recebidas", "Total recebido", modelo.Parcelas.Where(p => p.Origem == 1).ToList(), p => p.ValorPagoCorrigido);
            Parcelas("Parcelas a receber", "Total a receber", modelo.Parcelas.Where(p => p.Origem == 0).ToList(), p => p.ValorParcela);

            if (Exibir("MostrarSaldoCessaoDireito"))
                AdicionarLinha($"Saldo de cessões de direito anteriores: {Valor(modelo.cessoDireito)}");

            StartReport(modelo);
        }

        /// <summary>A section of instalments: its title, a line for each, the totals of each due year when asked and its total.</summary>
        private void Parcelas(string titulo, string rotuloTotal, List<ParcelasDetailModelReport> parcelas, Func<ParcelasDetailModelReport, double> valor)
        {
            if (parcelas.Count == 0)
                return;

            AdicionarLinha(titulo);
            foreach (var parcela in parcelas)
                AdicionarLinha(LinhaParcela(parcela));

            if (Exibir("TotalAno"))
                foreach (var ano in parcelas.GroupBy(p => p.Ano).OrderBy(a => a.Key))
                    AdicionarLinha($"Total de {ano.Key}: {Valor(ano.Sum(valor))}");

            AdicionarLinha($"{rotuloTotal}: {Valor(parcelas.Sum(valor))}");
        }

        /// <summary>The instalment's columns that the client view shows; a received one also what it paid.</summary>
        private string LinhaParcela(ParcelasDetailModelReport parcela)
        {
            var campos = new List<string>();
            void Campo(string chave, string rotulo, string texto)
            {
                if (Exibir(chave) && texto != "")
                    campos.Add($"{rotulo}: {texto}");
            }

            Campo("parcela", "Parcela", $"{parcela.Tipo} {parcela.NumParc}/{parcela.TotalParcela.ToString(Cultura)}");
            Campo("Descricao", "Descrição", parcela.Descricao);
            Campo("DtVencimento", "Vencimento", Data(parcela.DataVencimento));
            Campo("DtRecebimento", "Recebimento", Data(parcela.DataRecebimento));
            Campo("DtProrrogacao", "Prorrogação", Data(parcela.DataProrrogacao));
            Campo("Competencia", "Competência", parcela.Competencia);
            Campo("ValorParcela", "Valor", Valor(parcela.ValorParcela));
            Campo("Principal", "Principal", Valor(parcela.Principal));
            Campo("JurosParcela", "Juros", Valor(parcela.Juros));
            Campo("Correcao", "Correção", Valor(parcela.Correcao));
            Campo("Multa", "Multa", Valor(parcela.Multa));
            Campo("JurosAtraso", "Juros de atraso", Valor(parcela.JurosAtraso));
            Campo("CorrecaoAtr", "Correção de atraso", Valor(parcela.CorrecaoAtraso));
            Campo("Acrescimo", "Acréscimo", Valor(parcela.Acrescimo));
            Campo("Desconto", "Desconto", Valor(parcela.Desconto));
            Campo("DescAntecipacao", "Desconto por antecipação", Valor(parcela.DescontoPorAdiantamento));
            Campo("Residuo", "Resíduo", Valor(parcela.Residuo));
            Campo("Outros", "Outros", Valor(parcela.Outros));
            if (parcela.Origem == 1)
                campos.Add($"Valor pago: {Valor(parcela.ValorPagoCorrigido)}");

            return string.Join("   ", campos);
        }

        /// <summary>Whether the client view's setting of that name is on (a missing or empty one is off).</summary>
        private bool Exibir(string chave)
        {
            return configuracao.TryGetValue(chave, out object valor) && valor is bool exibir && exibir;
        }

        private static string Valor(double valor) => valor.ToString("N2", Cultura);

        /// <summary>The model gives DateTime.MinValue for a date the row doesn't hold: it shows blank.</summary>
        private static string Data(DateTime? data) => data.HasValue && data.Value != DateTime.MinValue ? data.Value.ToString("dd/MM/yyyy", Cultura) : "";
    }
}
