/*
 * Records a comment message under a chave for a user.
 */
namespace Talledex.UAU.ContratosVendas.Proxy
{
    public interface IGeralProxy
    {
        void GravaComentarioAnexo(string mensagem, string chave, string usuario);
    }
}
