namespace Talledex.UAU.Helpers.Execucao
{
    public enum StatusPendencia
    {
        /// <summary>
        /// Null means not set yet. AddError and AddMessage set a status only while it is Null.
        /// </summary>
        Null = 0,
        Valido = 1,
        Invalido = 2,

        // Severity a caller gives a message or an error; the result itself keeps only Null,
        // Valido and Invalido.
        Informacao = 3,
        Aviso = 4,
        Alerta = Aviso,
        GravidadeMedia = 5,
        Alta = 6,
        Impedimento = 7,
        Erro = 8,
        Error = Erro,
        ErroInformacao = 9,
        ErroDeSistema = 10,
        EmAceite = 11
    }
}
