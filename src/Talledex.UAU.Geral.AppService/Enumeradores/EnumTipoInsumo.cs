namespace Talledex.UAU.Geral.AppService.Enumeradores
{
    /// <summary>
    /// Type of an input (Tipo_ins of InsumosGeral), carried as its stored number.
    /// </summary>
    public enum EnumTipoInsumo : short
    {
    }
}
