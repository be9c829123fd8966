namespace Talledex.UAU.Helpers.Execucao
{
    public enum StatusPendencia
    {
        /// <summary>
        /// Null means not set yet. AddError and AddMessage set a status only while it is Null.
        /// </summary>
        Null = 0,
        Valido = 1,
        Invalido = 2
    }
}
