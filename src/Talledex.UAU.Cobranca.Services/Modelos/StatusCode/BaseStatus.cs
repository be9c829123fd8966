/*
 * Base for the status catalogs, holding the code and description that the subclasses' lookup
 * methods compare against.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.StatusCode
{
    public abstract class BaseStatus
    {
        public int Codigo { get; set; }
        public string Descricao { get; set; }

        public BaseStatus(int codigo, string descricao)
        {
            Codigo = codigo;
            Descricao = descricao;
        }
    }
}
