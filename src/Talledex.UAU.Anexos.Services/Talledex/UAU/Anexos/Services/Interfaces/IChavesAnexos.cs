/*
 * Declares the read-only key getters that a definition exposes and ContruirValorChave, which turns
 * a row dictionary into an IValorChaveAnexos; ChaveEmpresa is declared on BaseAnexos rather than
 * here.
 */
namespace Talledex.UAU.Anexos.Services.Interfaces
{
    public interface IChavesAnexos
    {
        string GeralConstante { get; }
        string GeralChave { get; }

        string ArquivoConstante { get; }
        string ArquivoChave { get; }

        string OcorreciaConstante { get; }
        string OcorreciaChave { get; }
        string OcorreciaObra { get; }

        string[] NomesColunasDados { get; }
        IValorChaveAnexos ContruirValorChave(System.Collections.Generic.Dictionary<string, object> dados);
    }
}
