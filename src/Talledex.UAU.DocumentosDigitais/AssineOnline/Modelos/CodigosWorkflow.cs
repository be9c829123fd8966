namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    /// <summary>Codes of Workflowstep.action: what the signer is asked to do.</summary>
    public static class ActionSignature
    {
        public const int Assinar = 1;
    }

    /// <summary>Codes of Workflowstep.signatureType: how the signer signs.</summary>
    public static class TipoAssinaturaEnum
    {
        public const int Eletronica = 1;
    }
}
