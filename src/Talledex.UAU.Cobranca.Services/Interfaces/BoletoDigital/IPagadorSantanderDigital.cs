/*
 * Payer data for a Santander digital boleto, all as strings: name, document type and number, and
 * address. Unlike IPagador, it also has a state field.
 */
namespace Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital
{
    /// <summary>
    /// Interface do pagador Santander Digital.
    /// </summary>
    public interface IPagadorSantanderDigital
    {
        #region Propriedade

        string name { get; set; }

        string documentType { get; set; }

        string documentNumber { get; set; }

        string address { get; set; }

        string neighborhood { get; set; }

        string city { get; set; }

        string state { get; set; }

        string zipCode { get; set; }

        #endregion
    }
}
