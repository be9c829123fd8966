// 014's detail of an instalment calculation: the rows the calculation adds, read back by position.
using System;
using Xunit;

namespace Backend.Tests
{
    public class CalculoParcelasDetalhadoTests
    {
        [Fact]
        public void AddItemAppendsTheOtherDetailsRowsInTheirOrder()
        {
            var parcela = new CalculoParcelasDetalhado();
            for (int mes = 0; mes < 600; mes++)
                parcela.AddValorIndice(CalculoParcelasDetalhado.TipoCorrecaoValores.CorrecaoMensal, "INCC", new DateTime(2000, 1, 1).AddMonths(mes), 100 + mes, 1, 1, 1000);

            var venda = new CalculoParcelasDetalhado();
            venda.AddItem(parcela);

            Assert.Equal(600, venda.ItensCount());
            for (int linha = 0; linha < 600; linha++)
                Assert.Equal(parcela.Item(linha, 3), venda.Item(linha, 3));
        }
    }
}
