// The later sale of a unit that the deletion of a sale's cost instalments looks for before it frees the unit
// (002 GerenciamentoCustasService, found through the unit of work), on the stand-in.
using System.Data.SqlClient;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Xunit;

namespace Backend.Tests
{
    [Collection("SqlServerStandIn")]
    public class GerenciamentoCustasTests
    {
        private readonly SqlServerStandInFixture _db;

        public GerenciamentoCustasTests(SqlServerStandInFixture db)
        {
            _db = db;
            TestAppSettings.Set("UAUConnection", db.ConnectionString);
        }

        /// <summary>
        /// For a sale of unit 1, a sale of the same product and unit registered after it is found; for a sale of
        /// unit 2, the later sale of unit 3 of the product is not.
        /// </summary>
        [Fact]
        public void ALaterSaleOfTheSameUnitIsFoundAndOneOfAnotherUnitIsNot()
        {
            using (var c = _db.Open())
            using (var cmd = new SqlCommand(
                "CREATE TABLE Vendas (Empresa_ven SMALLINT, Obra_Ven VARCHAR(5), Num_Ven INT, DataCad_Ven DATETIME, Status_Ven TINYINT) " +
                "CREATE TABLE ItensVenda (Empresa_itv SMALLINT, Obra_Itv VARCHAR(5), NumVend_Itv INT, Produto_Itv INT, CodPerson_Itv INT) " +
                "CREATE TABLE VendasRecebidas (Empresa_vrec SMALLINT, Obra_VRec VARCHAR(5), Num_VRec INT, DataCad_Vrec DATETIME, Status_VRec TINYINT) " +
                "CREATE TABLE ItensRecebidas (Empresa_itr SMALLINT, Obra_Itr VARCHAR(5), NumVend_Itr INT, Produto_Itr INT, CodPerson_Itr INT) " +
                "INSERT INTO Vendas VALUES (24100, 'OB241', 24101, '2024-01-10', 0) INSERT INTO ItensVenda VALUES (24100, 'OB241', 24101, 24102, 1) " +
                "INSERT INTO Vendas VALUES (24100, 'OB241', 24103, '2024-02-10', 0) INSERT INTO ItensVenda VALUES (24100, 'OB241', 24103, 24102, 1) " +
                "INSERT INTO Vendas VALUES (24100, 'OB241', 24104, '2024-01-10', 0) INSERT INTO ItensVenda VALUES (24100, 'OB241', 24104, 24102, 2) " +
                "INSERT INTO Vendas VALUES (24100, 'OB241', 24105, '2024-02-10', 0) INSERT INTO ItensVenda VALUES (24100, 'OB241', 24105, 24102, 3)", c))
                cmd.ExecuteNonQuery();

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IGerenciamentoCustasService>();
                Assert.True(service.ConsultaVendaComDataCadastroMaior(24100, "OB241", 24101, 24102, 1, "2024-01-10 00:00:00.000"));
                Assert.False(service.ConsultaVendaComDataCadastroMaior(24100, "OB241", 24104, 24102, 2, "2024-01-10 00:00:00.000"));
            }
        }

        /// <summary>
        /// Removing the payment-process link of a cost instalment answers true when the link was there, and
        /// false once it is gone.
        /// </summary>
        [Fact]
        public void RemovingThePaymentProcessLinkOfAnInstalmentAnswersWhetherOneWasRemoved()
        {
            using (var c = _db.Open())
            using (var cmd = new SqlCommand(
                "CREATE TABLE VincCustasParcProc (EmpresaCus_vcp SMALLINT, ObraCus_vcp VARCHAR(5), NumVendCus_vcp INT, TipoParcCus_vcp VARCHAR(3), NumParcCus_vcp INT, NumParcGerCus_vcp INT) " +
                "INSERT INTO VincCustasParcProc VALUES (24200, 'OB242', 24201, 'C', 1, 1)", c))
                cmd.ExecuteNonQuery();

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IGerenciamentoCustasService>();
                Assert.True(service.ExcluirProcessoPagamentoCusta(24200, "OB242", 24201, 1, 1, "C"));
                Assert.False(service.ExcluirProcessoPagamentoCusta(24200, "OB242", 24201, 1, 1, "C"));
            }
        }
    }
}
