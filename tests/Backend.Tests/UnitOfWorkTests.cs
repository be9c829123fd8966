// Tests of finding a SQL Server service by its interface through the unit of work of 013, as the program
// does it (UauUnitOfWorkEx, the injector 034 and the factories of the UAU.*.dll beside it), on the stand-in; what its
// services write after Begin stays only when committed.
using System;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.ContratosVendas.Services.SqlServer;
using Talledex.UAU.Dal.Entity.Models;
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
                // Of an interface's two classes, the queue's and the SQL Server's, the one marked [SqlServerName].
                Assert.Equal("Talledex.UAU.Dal.Integracoes.Services.SqlServer", uow.NewService<IDocumentosDigitaisService>().GetType().Namespace);
            }
        }

        [Fact]
        public void WritesAfterBeginStayOnlyWhenCommittedAndAbortOrDisposingTheUnitOfWorkUndoesThem()
        {
            Action<string, Action<IUauSqlUnitOfWork>> gravar = (tipo, fim) =>
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = uow.NewService<ITiposParcelasService>();
                    uow.Begin();
                    service.InserirParcelas(new Parcelas { Tipo_par = tipo, Descricao_par = "Transação" });
                    Assert.Equal("Transação", service.ConsultarParcelasPorPK(tipo).Descricao_par);
                    fim(uow);
                }
            };
            gravar("291", uow => uow.Abort());
            gravar("292", uow => { });
            gravar("293", uow => uow.Commit());

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<ITiposParcelasService>();
                Assert.Null(service.ConsultarParcelasPorPK("291"));
                Assert.Null(service.ConsultarParcelasPorPK("292"));
                Assert.Equal("Transação", service.ConsultarParcelasPorPK("293").Descricao_par);
            }
        }

        public interface IServicoSemClasse { }

        [Fact]
        public void ServiceNoClassImplementsIsRefusedWithTheMessageSayingSo()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var erro = Assert.Throws<Exception>(() => uow.NewService<IServicoSemClasse>());
                Assert.Contains("Não existe nenhuma classe para o SQL Server que implementa o serviço " + typeof(IServicoSemClasse).FullName, erro.Message);
            }
        }
    }
}
