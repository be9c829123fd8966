// Tests of finding a SQL Server service by its interface through the unit of work of 013, as the program
// does it (UauUnitOfWorkEx, the injector 034 and the factories of the UAU.*.dll beside it), on the stand-in.
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.ContratosVendas.Services.SqlServer;
using Xunit;

namespace Backend.Tests
{
    [Collection("SqlServerStandIn")]
    public class UnitOfWorkTests
    {
        public UnitOfWorkTests(SqlServerStandInFixture db)
        {
            DalTables.Create(db);
            TestAppSettings.Set("UAUConnection", db.ConnectionString);
        }

        [Fact]
        public void ServiceAskedForByItsInterfaceIsTheMarkedClassWorkingOnTheUnitOfWork()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<ITiposParcelasService>();
                Assert.IsType<TiposParcelasService>(service);
                Assert.Equal("Entrada", service.ConsultarParcelasPorPK("E").Descricao_par);
            }
        }
    }
}
