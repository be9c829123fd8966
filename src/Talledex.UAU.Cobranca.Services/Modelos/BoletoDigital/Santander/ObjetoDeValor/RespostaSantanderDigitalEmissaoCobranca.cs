namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;

/// <summary>
/// Santander answer to a registered slip: NSU, digitable line, barcode, bank number and the Pix QR
/// code when the slip carries one.
/// </summary>
public class RespostaSantanderDigitalEmissaoCobranca
{
    public string nsuCode { get; set; }
    public string digitableLine { get; set; }
    public string barcode { get; set; }
    public string bankNumber { get; set; }
    public string qrCodePix { get; set; }
}
