/*
 * Finds report classes by matching a name against the types in the executing assembly that are
 * assignable to UAUReportsBase, and creates an instance of the single match. The type list is
 * built on first use and kept in a static field, so every instance shares it. Dispose clears that
 * field, so the next lookup rescans the assembly.
 */
using Talledex.UAU.Reports.Core.BaseReports;
using Talledex.UAU.Reports.Services.Contracts;
using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Reports.Core
{
    class ServiceReportsContext : IServiceReportsContext, IDisposable
    {
        private Type[] TiposReports
        {
            get
            {
                if (valuesTiposReports == null)
                    valuesTiposReports = Assembly.GetExecutingAssembly().GetTypes().Where(x => typeof(UAUReportsBase).IsAssignableFrom(x)).ToArray();
                return valuesTiposReports;
            }
        }

        private static Type[] valuesTiposReports;

        public IServiceReportsCore CreateReports(string nameClassReport)
        {
            // The match is a case-insensitive suffix test on the full name, so "Vendas" matches
            // both "X.Vendas" and "X.RelatorioVendas". Adding the namespace narrows it.
            var reports = TiposReports.Where(x => x.FullName.ToLower().EndsWith(nameClassReport.ToLower())).ToArray();

            if (reports == null || reports.Length == 0)
                throw new ArgumentNullException($"O reports \"{nameClassReport}\" não foi encontrado dentro do assembly de relatórios. Verifique o nome informado.");
            if (reports.Length > 1)
                throw new DuplicateWaitObjectException($"Existem mais de um reports com o nome de \"{nameClassReport}\". Informe o namespace junto ao nome para realizar o filtro mais aproximado.");

            // The found type needs a public parameterless constructor and must implement
            // IServiceReportsCore, or this line throws.
            return (IServiceReportsCore)Activator.CreateInstance(reports[0]);
        }

        public void Dispose()
        {
            valuesTiposReports = null;
            GC.SuppressFinalize(this);
        }
    }
}
