// Tests of the table mapping of Talledex.UAU.Dal.Dapper (080) on the SQL Server stand-in, with the entity
// classes of 074: insert then get with an explicit and with an identity key, and an update of one column; a composite
// key, and items inserted as the interface of 057 that names their table.
using System;
using System.Data.SqlClient;
using System.Linq;
using Talledex.UAU.Dal.Dapper.Extensions;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Xunit;

namespace Backend.Tests
{
    [Collection("SqlServerStandIn")]
    public class DalDapperTests
    {
        private readonly SqlServerStandInFixture _db;

        public DalDapperTests(SqlServerStandInFixture db)
        {
            _db = db;
            DalTables.Create(db);
        }

        [Fact]
        public void InsertThenGetWithAnExplicitKeyGivesTheRowBack()
        {
            using (var c = _db.Open())
            {
                c.Insert(new CategoriasDeMovFin { Codigo_cmf = "01.02", Desc_cmf = "Água", AtInat_cmf = 1, Anexos_cmf = null });
                var row = c.Get<CategoriasDeMovFin>("01.02");
                Assert.Equal("Água", row.Desc_cmf);
                Assert.Equal(1, row.AtInat_cmf);
                Assert.Null(row.Anexos_cmf);
                Assert.Null(c.Get<CategoriasDeMovFin>("09.99"));
            }
        }

        [Fact]
        public void InsertWithAnIdentityKeyWritesTheNewKeyBackAndGetFindsIt()
        {
            using (var c = _db.Open())
            {
                var first = new ArquivoCategoria { Nome_arc = "Contratos", NumGru_arc = 3 };
                var second = new ArquivoCategoria { Nome_arc = "Plantas", NumGru_arc = 4 };
                long id = c.Insert(first);
                c.Insert(second);
                Assert.Equal(id, first.Num_arc);
                Assert.Equal(first.Num_arc + 1, second.Num_arc);
                Assert.Equal("Plantas", c.Get<ArquivoCategoria>(second.Num_arc).Nome_arc);
            }
        }

        [Fact]
        public void UpdateChangesTheColumnOfThatRowOnly()
        {
            using (var c = _db.Open())
            using (var t = c.BeginTransaction())
            {
                c.Insert(new CategoriasDeMovFin { Codigo_cmf = "03.01", Desc_cmf = "Luz", AtInat_cmf = 1 }, t);
                c.Insert(new CategoriasDeMovFin { Codigo_cmf = "03.02", Desc_cmf = "Gás", AtInat_cmf = 1 }, t);
                var row = c.Get<CategoriasDeMovFin>("03.01", t);
                row.Desc_cmf = "Energia";
                Assert.Equal(1, c.Update(row, t));
                t.Commit();
            }
            using (var c = _db.Open())
            {
                Assert.Equal("Energia", c.Get<CategoriasDeMovFin>("03.01").Desc_cmf);
                Assert.Equal("Gás", c.Get<CategoriasDeMovFin>("03.02").Desc_cmf);
            }
        }

        [Fact]
        public void ACompositeKeyIsTheCallersAndGetAndDeleteMatchEveryKeyColumn()
        {
            using (var c = _db.Open())
            {
                c.Insert(new OcorrenciaAutomaticaParcela { NumOca_oap = 29001, TipoPar_oap = "E" });
                c.Insert(new OcorrenciaAutomaticaParcela { NumOca_oap = 29001, TipoPar_oap = "S" });
                Assert.Equal("S", c.Get<OcorrenciaAutomaticaParcela>(new { NumOca_oap = 29001, TipoPar_oap = "S" }).TipoPar_oap);
                Assert.Throws<ArgumentException>(() => c.Get<OcorrenciaAutomaticaParcela>(new { NumOca_oap = 29001 }));
                Assert.Equal(1, c.Delete(new OcorrenciaAutomaticaParcela { NumOca_oap = 29001, TipoPar_oap = "E" }));
                Assert.Equal(new[] { "S" }, c.GetAll<OcorrenciaAutomaticaParcela>().Where(o => o.NumOca_oap == 29001).Select(o => o.TipoPar_oap));
            }
        }

        [Fact]
        public void ItemsInsertedAsTheirInterfaceGoToItsTableEachGettingItsIdentityAndNullsAreSkipped()
        {
            using (var c = _db.Open())
            {
                var itens = new IIntegracao[]
                {
                    new Integracao { Nome_int = "Banco 29001", UsrCad_int = "ana", DataCad_int = new DateTime(2024, 5, 1), Ativo_int = true },
                    null,
                    new Integracao { Nome_int = "Banco 29002", UsrCad_int = "ana", DataCad_int = new DateTime(2024, 5, 2) },
                };
                Assert.Equal(2, c.InsertBulk(itens));
                Assert.Equal(itens[0].Num_int + 1, itens[2].Num_int);
                var lida = c.Get<Integracao>(itens[2].Num_int);
                Assert.Equal("Banco 29002 False ", lida.Nome_int + " " + lida.Ativo_int + " " + lida.DataAlt_int);
            }
        }

        [Fact]
        public void AStandardHistoryIsInsertedWithItsOwnTextCode()
        {
            using (var c = _db.Open())
            {
                c.Insert(new HistoricoPadrao { Codigo_cger = "H29001", Desc_cger = "Pagamento", UsrCad_cger = "ana", DataCad_cger = new DateTime(2024, 5, 1) });
                Assert.Equal("Pagamento", c.Get<HistoricoPadrao>("H29001").Desc_cger);
            }
        }

        [Fact]
        public void ASaleTaxInsertedAsItsInterfaceGoesToTheSaleTaxTable()
        {
            using (var c = _db.Open())
            {
                Assert.Equal(1, c.InsertBulk(new IVendaImposto[] { new VendaImposto { Empresa_vimp = 1, Obra_vimp = "OB01", NumVend_vimp = 29001, CodDescCon_vimp = "ISS", CAP_vimp = "1.01" } }));
                Assert.Equal("1.01", c.Get<VendaImposto>(new { Empresa_vimp = (short)1, Obra_vimp = "OB01", NumVend_vimp = 29001, CodDescCon_vimp = "ISS" }).CAP_vimp);
            }
        }
        [Fact]
        public void AScheduleRowIsUpdatedAndDeletedByItsWholeKeyLeavingTheOtherRowsOfTheCompany()
        {
            using (var c = _db.Open())
            {
                var marco = new PlanilhaCronograma { Empresa_plm = 29011, Obra_plm = "PC01", NumOrca_plm = 1, Serv_plm = "S1", Item_plm = "01.01", Periodo_plm = new DateTime(2024, 3, 1), Qtde_plm = 10 };
                var abril = new PlanilhaCronograma { Empresa_plm = 29011, Obra_plm = "PC01", NumOrca_plm = 1, Serv_plm = "S1", Item_plm = "01.01", Periodo_plm = new DateTime(2024, 4, 1), Qtde_plm = 20 };
                c.Insert(marco);
                c.Insert(abril);

                abril.Qtde_plm = 25;
                Assert.Equal(1, c.Update(abril));
                Assert.Equal(1, c.Delete(marco));

                var restante = Assert.Single(c.GetAll<PlanilhaCronograma>().Where(p => p.Empresa_plm == 29011));
                Assert.Equal(new DateTime(2024, 4, 1), restante.Periodo_plm);
                Assert.Equal(25d, restante.Qtde_plm);
            }
        }
    }

    /// <summary>The tables of the data layer tests, created once on the stand-in.</summary>
    internal static class DalTables
    {
        private static bool _created;

        public static void Create(SqlServerStandInFixture db)
        {
            if (_created) return;
            using (var c = db.Open())
            using (var cmd = new SqlCommand(
                "CREATE TABLE [CategoriasDeMovFin] ([Codigo_cmf] VARCHAR(20) NOT NULL PRIMARY KEY, [Desc_cmf] VARCHAR(60) NOT NULL, [AtInat_cmf] TINYINT NOT NULL, [Anexos_cmf] TINYINT NULL)\n" +
                "CREATE TABLE [OcorrenciaAutomaticaParcela] ([NumOca_oap] INT NOT NULL, [TipoPar_oap] VARCHAR(3) NOT NULL, PRIMARY KEY ([NumOca_oap], [TipoPar_oap]))\n" +
                "CREATE TABLE [Integracao] ([Num_int] INT IDENTITY(1,1) NOT NULL PRIMARY KEY, [Nome_int] VARCHAR(40) NULL, [Descr_int] VARCHAR(250) NULL, [UsrCad_int] VARCHAR(8) NULL,\n" +
                "  [DataCad_int] DATETIME NULL, [UsrAlt_int] VARCHAR(8) NULL, [DataAlt_int] DATETIME NULL, [Ativo_int] BIT NULL)\n" +
                "CREATE TABLE [IntegracaoConfig] ([Num_intc] INT IDENTITY(1,1) NOT NULL PRIMARY KEY, [NumInt_intc] INT NULL, [Configuracao_intc] VARCHAR(40) NULL, [Valor_intc] TEXT NULL, [Ativo_intc] BIT NULL)\n" +
                "CREATE TABLE [ArquivoCategoria] ([Num_arc] INT IDENTITY(1,1) NOT NULL PRIMARY KEY, [Nome_arc] VARCHAR(60) NOT NULL, [NumGru_arc] INT NOT NULL)\n" +
                "CREATE TABLE [Parcelas] ([Tipo_par] VARCHAR(3) NOT NULL PRIMARY KEY, [Descricao_par] VARCHAR(60) NULL, [AtInat_par] TINYINT NOT NULL, [DataCad_par] DATETIME NULL,\n" +
                "  [TipoPara_par] VARCHAR(3) NULL, [UsrCad_par] VARCHAR(8) NULL, [CategParc_par] TINYINT NULL, [ForaIRPF_par] BIT NULL, [DesconsiderarNoDescQuitacao_par] BIT NULL,\n" +
                "  [DesconsiderarNoEnvioPorEmail_par] BIT NULL, [DesconsiderarNoRateioCobranca_par] BIT NULL, [CategMovFin_par] VARCHAR(5) NULL, [Financiamento_par] BIT NULL,\n" +
                "  [Cap_par] VARCHAR(30) NULL, [TipoSerie_par] TINYINT NULL, [AplicarCurvaObra_par] BIT NULL)\n" +
                "CREATE TABLE [HistoricoPadrao] ([Codigo_cger] VARCHAR(30) NOT NULL PRIMARY KEY, [Desc_cger] VARCHAR(300) NULL, [Anexos_Cger] TINYINT NULL,\n" +
                "  [UsrCad_cger] VARCHAR(8) NULL, [DataCad_cger] DATETIME NULL, [Tipo_cger] TINYINT NULL)\n" +
                "CREATE TABLE [VendaImposto] ([Empresa_vimp] SMALLINT NOT NULL, [Obra_vimp] VARCHAR(5) NOT NULL, [NumVend_vimp] INT NOT NULL, [CodDescCon_vimp] VARCHAR(5) NOT NULL,\n" +
                "  [CAP_vimp] VARCHAR(30) NULL, [ValBase_vimp] NUMERIC(18,6) NULL, [PorcImposto_vimp] NUMERIC(18,6) NULL, [ValImposto_vimp] NUMERIC(18,6) NULL,\n" +
                "  [HistLanc_vimp] VARCHAR(500) NULL, PRIMARY KEY ([CodDescCon_vimp], [Empresa_vimp], [NumVend_vimp], [Obra_vimp]))\n" +
                "CREATE TABLE [PlanilhaCronograma] ([Empresa_plm] SMALLINT NOT NULL, [Obra_plm] VARCHAR(5) NOT NULL, [NumOrca_plm] INT NOT NULL, [Serv_plm] VARCHAR(25) NOT NULL,\n" +
                "  [Item_plm] VARCHAR(25) NOT NULL, [Periodo_plm] DATETIME NOT NULL, [Qtde_plm] FLOAT NULL, PRIMARY KEY ([Empresa_plm], [Obra_plm], [NumOrca_plm], [Serv_plm], [Item_plm], [Periodo_plm]))\n" +
                "INSERT INTO Parcelas (Tipo_par, Descricao_par, AtInat_par) VALUES ('E', 'Entrada', 1)", c))
                cmd.ExecuteNonQuery();
            _created = true;
        }
    }
}
