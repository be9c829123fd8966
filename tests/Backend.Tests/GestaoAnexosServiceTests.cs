// The storage settings and custom queries of the attachments' service (065 GestaoAnexosService, found through the
// unit of work) that the Anexo routes read: the settings of the integrations named, narrowed to those asked, an
// integration looked up by number or by name, and a custom query that fails; on the stand-in.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Xunit;

namespace Backend.Tests
{
    [Collection("SqlServerStandIn")]
    public class GestaoAnexosServiceTests
    {
        private readonly SqlServerStandInFixture _db;

        public GestaoAnexosServiceTests(SqlServerStandInFixture db)
        {
            _db = db;
            DalTables.Create(db);
            TestAppSettings.Set("UAUConnection", db.ConnectionString);
        }

        private int Integracao(string nome, bool ativo, params string[] configuracoes)
        {
            using (var c = _db.Open())
            using (var cmd = new SqlCommand("INSERT INTO Integracao (Nome_int, UsrCad_int, DataCad_int, Ativo_int) VALUES (@nome, 'ana', '2024-05-01', @ativo); SELECT CAST(SCOPE_IDENTITY() AS INT)", c))
            {
                cmd.Parameters.AddWithValue("@nome", nome);
                cmd.Parameters.AddWithValue("@ativo", ativo);
                int num = (int)cmd.ExecuteScalar();
                foreach (var configuracao in configuracoes)
                    using (var config = new SqlCommand("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES (" + num + ", @config, @config + '!', 1)", c))
                    {
                        config.Parameters.AddWithValue("@config", configuracao);
                        config.ExecuteNonQuery();
                    }
                return num;
            }
        }

        [Fact]
        public void SettingsOfTheIntegrationsNamedAreNarrowedToThoseAskedAndNoNameGivesNone()
        {
            Integracao("Nuvem 29001", true, "Padrao", "Pasta");
            Integracao("Nuvem 29002", false, "Padrao");
            Integracao("Nuvem 29003", true, "Padrao");
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IGestaoAnexosService>();
                Func<IEnumerable<Talledex.UAU.Dal.Interfaces.Dto.IIntegracaoConfigDTO>, string> texto =
                    configs => string.Join(",", configs.Select(x => x.Nome_int + " " + x.Configuracao_intc + "=" + x.Valor_intc + " " + x.DataAlt_int.Year).OrderBy(x => x));
                Assert.Equal("Nuvem 29001 Padrao=Padrao! 1,Nuvem 29002 Padrao=Padrao! 1",
                             texto(service.ConsultarConfiguracaoConfig(new[] { "Nuvem 29001", "Nuvem 29002" }, new[] { "Padrao" })));
                Assert.Equal("Nuvem 29001 Padrao=Padrao! 1,Nuvem 29001 Pasta=Pasta! 1", texto(service.ConsultarConfiguracaoConfig(new[] { "Nuvem 29001" })));
                Assert.Empty(service.ConsultarConfiguracaoConfig(new string[0], new[] { "Padrao" }));
            }
        }

        [Fact]
        public void AnIntegrationFoundByNumberMustBeActiveWhileByNameAnyIsAndNoneFoundIsAnEmptyOne()
        {
            int inativa = Integracao("Nuvem 29004", false);
            int ativa = Integracao("Nuvem 29005", true);
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IGestaoAnexosService>();
                Assert.Equal("Nuvem 29005", service.ConsultarIntegracao(ativa).Nome_int);
                var nenhuma = service.ConsultarIntegracao(inativa);
                Assert.Equal(0, nenhuma.Num_int);
                Assert.Null(nenhuma.Nome_int);
                Assert.Equal(inativa, service.ConsultarIntegracao("Nuvem 29004").Num_int);
            }
        }

        [Fact]
        public void ACustomQueryAnswersItsRowsAndOneThatFailsAnswersFalseWithItsErrorInsteadOfThrowing()
        {
            Integracao("Nuvem 29006", true);
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IGestaoAnexosService>();
                Assert.True(service.ExecutarConsultaPersonalizada("SELECT Nome_int FROM Integracao WHERE Nome_int = @nome",
                    new Dictionary<string, object> { { "@nome", "Nuvem 29006" } }, out DataTable tabela, out Exception erro));
                Assert.Null(erro);
                Assert.Equal(new object[] { "Nuvem 29006" }, tabela.AsEnumerable().Select(r => r[0]));
                Assert.False(service.ExecutarConsultaPersonalizada("SELECT * FROM Inexistente29006", new Dictionary<string, object>(), out tabela, out erro));
                Assert.IsType<SqlException>(erro);
                Assert.Equal(0, tabela.Rows.Count);
            }
        }
    }
}
