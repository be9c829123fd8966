namespace Talledex.UAU.Fiscal.Impostos.SituacaoTributaria.CSTIBSCBS
{
    /// <summary>
    /// Interface que trata o evento que gera o código da situação tributária.
    /// </summary>
    public interface ISituacaoTributariaProxy
    {
        /// <summary>
        /// Método que gera o numero do controle do código da situação tributária do IBS e CBS.
        /// </summary>
        /// <param name="codigo">Código genérico da situação tributária do IBS e CBS.</param>
        /// <param name="empresa">Código da empresa logada.</param>
        double GerarNumControl(string codigo, int empresa);
    }
}
