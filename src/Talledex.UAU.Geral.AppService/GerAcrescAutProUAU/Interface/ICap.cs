using UAU.Pagamentos.Interfaces;

namespace Talledex.UAU.Geral.AppService.GerAcrescAutProUAU.Interface
{
    /// <summary>
    /// An accounting category (CAP) as ConsultarCap returns it: the members of IDtoCap, with the
    /// numeric fields converted to int.
    /// </summary>
    public interface ICap : IDtoCap
    {
    }
}
