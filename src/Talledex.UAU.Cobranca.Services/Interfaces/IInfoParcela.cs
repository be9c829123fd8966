using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface de informações da parcela para o pix.
    /// </summary>
    public interface IInfoParcela
    {
        #region Propriedades

        /// <summary>
        /// Obra no UAU
        /// </summary>
        string Obra 
        {get;
            // Together with NumVenda, NumParcela and TipoParcela, this identifies the instalment
            // in the system.
            set;}

        /// <summary>
        /// Número da venda no UAU
        /// </summary>
        int NumVenda 
        {get;
            // Sale number; paired with Obra and Empresa to locate the sale.
            set;}

        /// <summary>
        /// Número da Parcela no UAU
        /// </summary>
        int NumParcela 
        {get;
            // Instalment number within the sale; NumParcelaGeral below counts across the whole
            // sale.
            set;}

        /// <summary>
        /// Sigla ou Código da Parcela no UAU
        /// </summary>
        string TipoParcela 
        {get;
            // Instalment type code, kept as text because it may be an abbreviation or a code.
            set;}

        /// <summary>
        /// Descrição da Parcela no UAU
        /// </summary>
        string DescTipoParcela 
        {get;
            // Description matching TipoParcela, used only for display.
            set;}

        /// <summary>
        /// Número da Parcela geral no UAU
        /// </summary>
        int NumParcelaGeral 
        {get;
            // Overall instalment number, distinct from NumParcela.
            set;}

        /// <summary>
        /// Total da parcela do grupo do UAU
        /// </summary>
        int TotalGrupoParcela 
        {get;
            // Number of instalments in the group that this charge belongs to.
            set;}

        /// <summary>
        /// Código da empresa.
        /// </summary>
        int Empresa 
        {get;
            // Company code that owns the sale.
            set;}

        /// <summary>
        /// Data de vencimento da parcela
        /// </summary>
        DateTime DataVencimento
        {get;
            // Due date of the instalment, which may differ from DataCalculo.
            set;}

        /// <summary>
        /// Valor total da parcela do UAU.
        /// </summary>
        double ValorParcela
        {get;
            // Full instalment value before ValorDesconto and ValorAcrecimo are applied.
            set;}

        /// <summary>
        /// Data do cálculo da parcela.
        /// </summary>
        DateTime DataCalculo
        {get;
            // Date on which the instalment value was calculated.
            set;}

        /// <summary>
        /// Indica se a parcela será baixada antecipadamente.
        /// </summary>
        bool Antecipacao
        {get;
            // When true, the instalment is being settled before its due date.
            set;}
            
        /// <summary>
        /// Valor de Desconto.
        /// </summary>
        double ValorDesconto { get; set; }

        /// <summary>
        /// Valor do Acrescimo da Parcela.
        /// </summary>
        double ValorAcrecimo { get; set; }

        #endregion
    }
}
