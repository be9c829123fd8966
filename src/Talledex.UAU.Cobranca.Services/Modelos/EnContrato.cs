namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Contract kinds as the byte the Pix request carries in TipoContrato (see EnTipoTransacao).
    /// </summary>
    public static class EnContrato
    {
        public const byte ByVenda = (byte)EnTipoTransacao.Venda;
    }
}
