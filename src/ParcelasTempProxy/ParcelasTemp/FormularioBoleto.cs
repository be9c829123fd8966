/*
 * Form kinds, given a COM Guid, that ImprimeBloquetos accepts as its first argument.
 */
using System;
using System.Runtime.InteropServices;

namespace ParcelasTemp
{
    [Guid("B3D9E15C-7704-4C30-A28E-40AB3586D57F")]
    public enum FormularioBoleto
    {
        Nenhum = 0,
        Enum_FrmReceber = 1,
        Enum_FrmBoletoAvulso = 2
    }
}
