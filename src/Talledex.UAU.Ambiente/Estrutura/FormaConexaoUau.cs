namespace Talledex.UAU.Ambiente.Estrutura
{
    /// <summary>
    /// Where the connection settings come from; the numbers are those of the connStringUtilizar
    /// app setting (0 to 3).
    /// </summary>
    public enum FormaConexaoUau
    {
        String = 0,
        ArquivosIni = 1,
        Desktop = 2,
        Local = 3
    }
}
