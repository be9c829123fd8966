using System;

namespace Talledex.UAU.Geral.AppService.Integracao.HCM.Interface
{
    /// <summary>
    /// Accounting grouping configuration of one company for one validity period. A default
    /// DtFim_ich stands for an open-ended period.
    /// </summary>
    public interface IIntegracaoContabilHCMModel
    {
        int Num_ich { get; set; }
        short Empresa_ich { get; set; }
        string DescrEmpresa_ich { get; set; }
        DateTime DtInicio_ich { get; set; }
        DateTime DtFim_ich { get; set; }
        bool ContaReduzida_ich { get; set; }
        string UsrAlteracao_ich { get; set; }
        DateTime DtAlteracao_ich { get; set; }
    }
}
