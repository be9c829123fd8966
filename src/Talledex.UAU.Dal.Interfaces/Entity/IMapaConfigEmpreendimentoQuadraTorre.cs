/*
 * Plain contract with no table or key attributes; four dates are non-nullable and always hold a
 * value, while DtHabiteseReal_mceqt and DtLancamento_mceqt can hold none.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IMapaConfigEmpreendimentoQuadraTorre
    {
        long Num_mceqt { get; set; }
        long NumConfigEmpreendimento_mceqt { get; set; }
        int CodUso_mceqt { get; set; }
        string Identificador_mceqt { get; set; }
        DateTime DataBaseEvolucaoObra_mceqt { get; set; }
        DateTime DtHabitesePrevista_mceqt { get; set; }
        DateTime DtHabitesePrevistaPrazo_mceqt { get; set; }
        DateTime? DtHabiteseReal_mceqt { get; set; }
        DateTime? DtLancamento_mceqt { get; set; }
        /// <summary>
        /// Decimal keeps a value such as 12.3 exact, whereas a float would read back as 12.3000002.
        /// </summary>
        decimal PercentEvolucaoObra_mceqt { get; set; }
        int TotalUnidades_mceqt { get; set; }
        int TotalPavimentos_mceqt { get; set; }
        string DetalharEvolucaoObra_mceqt { get; set; }
        /// <summary>
        /// A bool column, so it is strictly true or false with no third state.
        /// </summary>
        bool ConsiderarRegistroRecebiveis_mceqt { get; set; }
    }
}
