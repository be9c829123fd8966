// The processes an envelope is linked to, as the signed document's comments read them (054 DocumentosEnvelopesService,
// found through the unit of work), on the stand-in; an integration and its settings saved by 054 DocumentosDigitaisService,
// new ones inserted with their new number and numbered ones updated; the
// envelopes of one code as 020 DocumentosDigitaisIntegracao lists them.
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.DocumentosDigitais;
using Xunit;

namespace Backend.Tests
{
    [Collection("SqlServerStandIn")]
    public class DocumentosEnvelopesTests
    {
        private readonly SqlServerStandInFixture _db;

        public DocumentosEnvelopesTests(SqlServerStandInFixture db)
        {
            _db = db;
            DalTables.Create(db);
            TestAppSettings.Set("UAUConnection", db.ConnectionString);
            if (_tabelas) return;
            using (var c = db.Open())
            using (var cmd = new SqlCommand(
                "CREATE TABLE Envelopes (Num_env INT, NumInt_env INT, NumExterno_env VARCHAR(40), DataCad_env DATETIME, UsrCad_env VARCHAR(8), Descricao_env VARCHAR(60), " +
                "TipoProcessoVinc_env INT, Status_env TINYINT) CREATE TABLE EnvelopeProcessoVincVenda (NumEnv_epvv INT, Empresa_epvv SMALLINT, Obra_epvv VARCHAR(5), Venda_epvv INT) " +
                "CREATE TABLE EnvelopeProcessoVincPessoa (NumEnv_envp INT, CodPes_envp INT) CREATE TABLE Pessoas (cod_pes INT, nome_pes VARCHAR(60), cpf_pes VARCHAR(20)) " +
                "CREATE TABLE EnvelopeProcessoVincPgto (NumEnv_epvp INT, Empresa_epvp SMALLINT, Obra_epvp VARCHAR(5), Processo_epvp INT)", c))
                cmd.ExecuteNonQuery();
            _tabelas = true;
        }

        private static bool _tabelas;

        [Fact]
        public void EnvelopeGivesOneLinkedProcessOfEachKind()
        {
            using (var c = _db.Open())
            using (var cmd = new SqlCommand(
                "INSERT INTO Envelopes (Num_env) VALUES (8) INSERT INTO EnvelopeProcessoVincVenda VALUES (8, 2, 'OB1', 10) " +
                "INSERT INTO EnvelopeProcessoVincVenda VALUES (8, 2, 'OB1', 11) INSERT INTO EnvelopeProcessoVincPessoa VALUES (8, 77)", c))
                cmd.ExecuteNonQuery();

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                DataTable links = uow.NewService<IDocumentosEnvelopesService>().ConsultarProcessoVincDocumentID("8");
                Assert.Equal(new[] { "Venda 10", "Pessoa 77" }, links.AsEnumerable().Select(r => r["Tipo"] + " " + r["Processo"]));
                Assert.Equal((short)2, links.Rows[0]["Empresa"]);
            }
        }

        [Fact]
        public void AnIntegrationWithNoNumberIsInsertedWithItsSettingsLinkedToItsNewNumberAndOneWithANumberIsUpdated()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IDocumentosDigitaisService>();
                var integracao = service.IntegracaoCreateNew("Assinatura 29011", "Nova");
                var configuracao = service.IntegracaoConfigCreateNew(0, "Code", "c1");
                uow.Begin();
                service.GravarIntegracaoConfiguracao(integracao, new[] { configuracao });
                uow.Commit();
                Assert.True(integracao.Num_int > 0);
                Assert.Equal(integracao.Num_int, configuracao.NumInt_intc);

                integracao.Descr_int = "Alterada";
                configuracao.Valor_intc = "c2";
                service.GravarIntegracaoConfiguracao(integracao, new[] { configuracao, service.IntegracaoConfigCreateNew(0, "Pasta", "p1") });
                Assert.Equal("Alterada", service.ConsultarUltimaIntegracaoCadastrada("Assinatura 29011").Descr_int);
                Assert.Equal(new[] { "Code=c2", "Pasta=p1" },
                    service.ConsultarConfiguracao("Assinatura 29011").Select(c => c.Configuracao_intc + "=" + c.Valor_intc).OrderBy(c => c));
            }
        }

        [Fact]
        public void TheManagementListLeavesOutTheProcessesWithNoPermissionWhenNoOtherFilterIsGiven()
        {
            using (var c = _db.Open())
            using (var cmd = new SqlCommand(
                "INSERT INTO Envelopes (Num_env, DataCad_env, Descricao_env, TipoProcessoVinc_env, Status_env) VALUES (45001, '2024-03-01', 'Pessoa', 6, 1) " +
                "INSERT INTO Envelopes (Num_env, DataCad_env, Descricao_env, TipoProcessoVinc_env, Status_env) VALUES (45002, '2024-03-01', 'Pagamento', 7, 1) " +
                "INSERT INTO EnvelopeProcessoVincPessoa VALUES (45001, 45001) INSERT INTO Pessoas VALUES (45001, 'Ana', '1') " +
                "INSERT INTO EnvelopeProcessoVincPgto VALUES (45002, 2, 'OB1', 45002)", c))
                cmd.ExecuteNonQuery();

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                DataTable envelopes = uow.NewService<IDocumentosEnvelopesService>().ConsultarDocumentosEnviados(null, IsGestao: true, listProcSemPerm: "7");
                Assert.Equal(new[] { 45001 }, envelopes.AsEnumerable().Select(r => (int)r["num_envelope"]).Where(n => n >= 45000));
            }
        }

        [Fact]
        public void TheEnvelopesAskedByCodeAreOnlyTheEnvelopeOfThatCode()
        {
            using (var c = _db.Open())
            using (var cmd = new SqlCommand(
                "INSERT INTO Envelopes (Num_env, DataCad_env, Descricao_env, Status_env) VALUES (45101, '2024-03-01', 'Pedido', 1) " +
                "INSERT INTO Envelopes (Num_env, DataCad_env, Descricao_env, Status_env) VALUES (45102, '2024-03-01', 'Outro', 1)", c))
                cmd.ExecuteNonQuery();

            var envelopes = new DocumentosDigitaisIntegracao().ConsultarEnvelopesDeDocumentos(codigoDoEnvelope: 45101);
            Assert.Equal(new[] { 45101 }, envelopes.Select(e => e.Id));
        }
    }
}
