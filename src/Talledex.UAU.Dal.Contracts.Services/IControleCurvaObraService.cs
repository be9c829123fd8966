/*
 * Declares reads and writes for construction curve projections: computed projections for a text
 * list of constructions, saved ones per company and construction, their history, and the date
 * range and last accounting closing used with them.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System;
    using System.Collections.Generic;

    public interface IControleCurvaObraService
    {
        IEnumerable<IConstructionCurvePercentDto> GetProjections(string constructions);
        IEnumerable<IConstructionCurvePercent> GetSavedProjectionsByCompanyAndConstruction(int company, string construction);
        Tuple<DateTime, DateTime> GetDates(string constructions);
        IEnumerable<IConstructionCurvePercentHistory> GetProjectionsHistory(int projectionId);
        void SaveProjections(IConstructionCurvePercent[] projections);
        void DeleteConstructionCurve(int company, string construction);
        /// <summary>
        /// Takes the new projections and the history records of the previous ones together in a
        /// single call.
        /// </summary>
        void UpdateProjections(IConstructionCurvePercent[] currentProjections, IConstructionCurvePercentHistory[] oldProjections);
        IConstructionCurvePercent CreateNewConstructionCurvePercent();
        IConstructionCurvePercentHistory CreateNewConstructionCurvePercentHistory();
        IConstructionCurvePercentDto CreateNewConstructionCurvePercentDto();
        DateTime ReturnsLastAccountingClosing(int company);
    }
}
