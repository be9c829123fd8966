namespace Talledex.UAU.ContratosVendas.CorrecaoDeFinanciamento
{
    /// <summary>A yes/no column stored as a byte.</summary>
    public enum EnumBoolean : byte
    {
        False = 0,
        True = 1
    }

    /// <summary>Numbering of the single instalment that a correction creates.</summary>
    public enum EnumNumeroParcela
    {
        Parcela = 1
    }

    /// <summary>
    /// Which generated instalments ConsultarParcelasGeradas lists: all of them, the paid ones or
    /// the issued ones not paid yet.
    /// </summary>
    public enum EnumEmitidasPagas
    {
        Todas = 0,
        Pago = 1,
        EmitidasNaoPagas = 2
    }
}
