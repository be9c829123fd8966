namespace Talledex.UAU.Helpers.Execucao
{
    public enum StatusReturn
    {
        /// <summary>
        /// Undefined (0) is the only status AddResultValid replaces with Sucesso.
        /// </summary>
        Undefined = 0,
        Sucesso = 200,
        SucessoAtencao = 300,
        Atencao = 400,
        Error = 500
    }
}
