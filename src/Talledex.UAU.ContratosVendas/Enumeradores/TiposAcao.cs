/*
 * Four enums classify comments, attachment sources, attachment updates and how comment recipients
 * are selected.
 */
namespace Talledex.UAU.ContratosVendas.Enumeradores
{
    public enum eTipoComentario
    {
        Publico = 0, 
        Privado = 1,
        Interno = 2
    }

    /// <summary>
    /// Each value is a single bit, so values can be OR-combined, though no Flags attribute is set.
    /// </summary>
    public enum eTipoAnexo
    {
        Comentario = 0x0001,
        Pendencia = 0x0002,
        Arquivos = 0x0004,
        Questionario = 0x0008,
        Ocorrencia = 0x0010
    }

    public enum eTipoAtualizacaoAnexo
    {
        Nulo = -1,
        Adiciona = 0,
        Remove = 1
    }

    public enum eTipoSelecaoComentario
    {
        Usuario = 0,
        Grupo = 1
    }
}
