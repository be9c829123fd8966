namespace Talledex.UAU.Helpers.Sistema
{
    public enum ErrosUAUException
    {
        /// <summary>
        /// The unchecked cast is required because 0x80040001 exceeds int.MaxValue. The values run
        /// from vbObjectError + 1 to vbObjectError + 5.
        /// </summary>
        ValidacaoUAU = unchecked((int)0x80040001),
        ErroLogInconsistencia = unchecked((int)0x80040002),
        RegistroUAU = unchecked((int)0x80040003),
        ErroLogUsoSistema = unchecked((int)0x80040004),
        ErroLogSql = unchecked((int)0x80040005),

        // A Windows failure reported to the user as a validation (network account to correct).
        Os_0 = ValidacaoUAU
    }
}
