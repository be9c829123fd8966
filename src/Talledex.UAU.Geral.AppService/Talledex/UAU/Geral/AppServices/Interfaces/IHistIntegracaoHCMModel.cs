/*
 * Contract for one history entry, typed by the two enums of this Enumeradores namespace for its
 * kind and its status.
 */
using Talledex.UAU.Geral.AppServices.Enumeradores;

namespace Talledex.UAU.Geral.AppServices.Interfaces
{
    public interface IHistIntegracaoHCMModel
    {
        int Num_hih { get; set; }

        EnumTipoIntegracaoHCM Tipo_hih { get; set; }

        /// <summary>
        /// EmpresaHCM_hih is a required short while Empresa is nullable, so Empresa may be absent
        /// when EmpresaHCM_hih is set.
        /// </summary>
        short EmpresaHCM_hih { get; set; }
        short? Empresa { get; set; }

        string EmpresaDescr { get; set; }

        EnumStatusExecucaoHCM Status_hih { get; set; }

        string Resultado_hih { get; set; }

        System.DateTime DataInicio_hih { get; set; }

        /// <summary>
        /// Nullable unlike DataInicio_hih, so an entry can exist with no end date.
        /// </summary>
        System.Nullable<System.DateTime> DataFim_hih { get; set; }

        string UsrCad_hih { get; set; }
    }
}
