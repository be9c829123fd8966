using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Integracao.Bancario.Interfaces
{
    /// <summary>Lists the integrated banks and the billing standards.</summary>
    public interface IBancarioServices
    {
        List<T> ConsultarBancosIntegrados<T>() where T : class, IBancario;
        List<T> ConsultarPadroesCobranca<T>() where T : class, IBancario;
    }
}
