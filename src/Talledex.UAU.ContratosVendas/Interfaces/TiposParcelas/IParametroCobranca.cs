/*
 * Three lookups, each filling a caller-chosen class T: collection parameters by tipoParcela, banks
 * by an empresas string, and companies by usuario.
 */
namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IParametroCobranca
    {
        T[] ConsultarParametroCobranca<T>(string tipoParcela) where T : class, IDtoParametroCobranca;
        T[] ConsultarBancoPorEmpresa<T>(string empresas) where T : class, IDtoBanco;
        T[] ConsultarEmpresa<T>(string usuario) where T : class, IDtoEmpresa;
    }
}
