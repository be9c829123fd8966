/*
 * Collects receivables portfolio data for a company filter, packs it with a contact record into an
 * in-memory ZIP of semicolon-separated CSV entries, and uploads that ZIP to a data lake over HTTP.
 * EnviarArquivoBTG drives the run: it fixes the shared file name, has GerarArquivoAnaliseCarteira
 * run the ten queries and fill BytesArquivo, then calls UploadArquivo, which signs in, requests an
 * upload URL, PUTs a hand-built multipart body and confirms the upload. A send record is written
 * only after all of that succeeds. Each step reads instance state left by the step before it
 * (token, upload response, file name, bytes), so the calls only work in that order. isSandbox
 * picks which endpoints and which key pair every network step uses.
 */
using Talledex.UAU.Api.Client.Core.Ambiente;
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.GerenciadorArquivos.PDFs;
using Talledex.UAU.GerenciadorArquivos.XML.Invoicy;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.InfraDTO.Models.Recebimentos;
using Talledex.UAU.Injection.Infra;
using Talledex.UAU.Injection.Infra.Model;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Dominio.DTO;
using Talledex.UAU.Interfaces.Infra.Criptografia;
using Talledex.UAU.Recebimentos.Cobrancas;
using Talledex.UAU.Recebimentos.ControladorArquivos.Models;
using Talledex.UAU.Recebimentos.Entity;
using Talledex.UAU.Recebimentos.Interfaces;
using Talledex.UAU.Recebimentos.Notificacoes.Stripper;
using Talledex.UAU.Recebimentos.Notificacoes.Stripper.DTO;
using Talledex.UAU.Recebimentos.RecebimentosOnline.Models;
using Talledex.UAU.Recebimentos.Services.VendaEx;
using Talledex.UAU.Shared.Interfaces;
using Talledex.UAU.Utils.Excel.Services.Worksheets;
using Talledex.UAU.Utils.Helpers;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Security;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using UAU.Recebimentos.AnaliseCarteira.Models;
using UAU.Recebimentos.Interfaces;

namespace UAU.Recebimentos.AnaliseCarteira
{
    /// <summary>
    /// Builds the receivables portfolio export for the selected companies, packs it as CSV entries
    /// in an in-memory ZIP, and uploads it to the data lake. The token, the upload URL and the file
    /// bytes are kept in instance state between steps, so one instance drives one send at a time.
    /// </summary>
    internal class AnaliseCarteira : ApiBase, IAnaliseCarteira
    {
        /// <summary>
        /// Set only by ObterTokenAcesso after a 200 sign-in. It holds the outer response, whose
        /// jsonToken string is parsed again into Auth. A failed sign-in leaves the value from an
        /// earlier run in place.
        /// </summary>
        public ResponseTokenDataLake ResponseAuth { get; private set; }
        /// <summary>
        /// Holds the parsed token whose access_token RequestCompleteUpload sends as the Bearer
        /// header on both the upload request and the completion call. It stays null until the first
        /// successful sign-in.
        /// </summary>
        public TokenDataLake Auth { get; private set; }
        /// <summary>
        /// Overwritten by every 200 from RequestCompleteUpload, on both the request and the
        /// completion call. UploadArquivo reads its url between those two calls, before the
        /// completion response replaces it.
        /// </summary>
        public ResponseRequestUpload ResponseUpRequest { get; private set; }

        #region Secrets das Apis
        /// <summary>
        /// The four holders are rebuilt by DescriptografarDados on each sign-in. Only the pair for
        /// the current mode is filled; ObterTokenAcesso copies that pair into the JSON sign-in
        /// body.
        /// </summary>
        private SecureString acess_key;
        private SecureString client_secret;
        private SecureString acess_key_sandbox;
        private SecureString client_secret_sandbox;
        //PRODUÇÃO
        private const string accessKey = "<ENCRYPTED_ACCESS_KEY>|<ENCRYPTED_CLIENT_SECRET>";
        //SANDBOX
        private const string accessKeySandbox = "<ENCRYPTED_SANDBOX_ACCESS_KEY>|<ENCRYPTED_SANDBOX_CLIENT_SECRET>";
        /// <summary>
        /// Sent unchanged as tenantName in every sign-in body, for both sandbox and production.
        /// </summary>
        private const string tenantName = "<TENANT_NAME>";

        #endregion

        #region URLS  
        /// <summary>
        /// The six endpoints come in sandbox and production pairs for sign-in, upload request and
        /// upload completion. Every ApiMethodRoute in this class takes one of them, or the URL
        /// returned by the upload request, as its full address, because the base address is empty.
        /// </summary>
        private string Url_Autenticacao_Sandbox = "https://cloud-leaf.senior.com.br/t/senior.com.br/bridge/1.0/rest/platform/authentication/actions/loginWithKey";
        private string Url_Autenticacao = "https://platform.senior.com.br/t/senior.com.br/bridge/1.0/rest/platform/authentication/actions/loginWithKey";
        private string Url_RequestUpload_Sandbox = $"https://cloud-leaf.senior.com.br/t/senior.com.br/bridge/1.0/rest/platform/datalake/actions/requestUpload";
        private string Url_RequestUpload = $" https://platform.senior.com.br/t/senior.com.br/bridge/1.0/rest/platform/datalake/actions/requestUpload";
        private string Url_CompleteUpload_Sandbox = $"https://cloud-leaf.senior.com.br/t/senior.com.br/bridge/1.0/rest/platform/datalake/actions/completeUpload";
        private string Url_CompleteUpload = $" https://platform.senior.com.br/t/senior.com.br/bridge/1.0/rest/platform/datalake/actions/completeUpload";
        /// <summary>
        /// This default is replaced in EnviarArquivoBTG before any use. The same name is reused by
        /// the upload request, the complete call and the multipart filename, so it must not change
        /// partway through a send.
        /// </summary>
        private string NomeArquivo = $"talledex-cnpj-empreendimentos-detalhado-{DateTime.Now.ToString("yyyyMMddHHmmsssfff")}";
        /// <summary>
        /// Set from cnpjEmp at the start of each EnviarArquivoBTG and embedded in NomeArquivo. It
        /// is empty until the first send.
        /// </summary>
        private string CNPJCli = "";
        #endregion


        /// <summary>
        /// Holds the finished ZIP. It is assigned only after the archive has closed without error.
        /// UploadArquivo copies it between the multipart header and the closing boundary. If a
        /// generation fails, the bytes from an earlier run stay here, but EnviarArquivoBTG then
        /// returns before any upload.
        /// </summary>
        private byte[] BytesArquivo;
        /// <summary>
        /// Read by DescriptografarDados, ObterTokenAcesso and RequestCompleteUpload to choose
        /// between the sandbox and production key pair and URLs. It keeps the bool default of false
        /// unless assigned.
        /// </summary>
        private bool isSandbox;


        /// <summary>
        /// No base address is given because every call passes an absolute URL in its
        /// ApiMethodRoute.
        /// </summary>
        public AnaliseCarteira() :
            base("")
        {

        }

        /// <summary>
        /// Returns the consent document produced by the PDF service for the given company, CNPJ and
        /// city.
        /// </summary>
        public string GerarPDF(string empresa, string cnpj, string cidade)
        {
            // A new PDF service instance is taken from the service factory on every call, and
            // nothing is cached between calls.
            var IUAUPDF = FabricaServicos.CriarInstanciaObjeto<IUAUPDF>();
            return IUAUPDF.ObterPDFConsentimentoAnaliseCarteira(empresa, cnpj, cidade);
        }


        /// <summary>
        /// Each Consultar method opens its own unit of work and materialises the result with ToList
        /// before the unit of work is disposed. The lists can therefore be used after the
        /// connection is gone. The empresas filter string is passed to the service unchanged.
        /// </summary>
        public List<ISaldoEmpresaBancoContaDTO> ConsultaSaldoContas(string empresas)
        {

            List<ISaldoEmpresaBancoContaDTO> SaldoContasList = new List<ISaldoEmpresaBancoContaDTO>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The service is created from this unit of work. No Begin is called, so the read
                // runs without the explicit transaction that InserirEnviosIntegracoes opens for
                // its insert. If the query throws, the exception leaves the using block and
                // reaches the caller instead of an empty list being returned.
                SaldoContasList = unitOfWork.NewService<IContasReceberService>().ConsultaSaldoContas(empresas).ToList();
            }

            return SaldoContasList;

        }
        /// <summary>
        /// Feeds the dre entry, where each row becomes six fields: company, work, item, payment
        /// date, CAP and the general account description.
        /// </summary>
        public List<IDreDto> ConsultarDreAnaliseCarteira(string empresas)
        {

            List<IDreDto> DreAnaliseCarteiraList = new List<IDreDto>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                DreAnaliseCarteiraList = unitOfWork.NewService<IContasReceberService>().ConsultarDreAnaliseCarteira(empresas).ToList();
            }

            return DreAnaliseCarteiraList;

        }
        /// <summary>
        /// Feeds the vendas entry, the widest one. Each sale becomes one line whose field order
        /// must stay aligned with cabecalhoVendas when columns are added or removed.
        /// </summary>
        public List<IVendasAnaliseCarteiraDTO> ConsultarVendasAnaliseCarteira(string empresas)
        {

            List<IVendasAnaliseCarteiraDTO> VendasAnaliseCarteiraList = new List<IVendasAnaliseCarteiraDTO>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                VendasAnaliseCarteiraList = unitOfWork.NewService<IContasReceberService>().ConsultarVendasAnaliseCarteira(empresas).ToList();
            }

            return VendasAnaliseCarteiraList;

        }
        /// <summary>
        /// Feeds the vendasreceber entry with one line per open instalment, keyed by ChaveVenda so
        /// it can be joined with the vendas entry.
        /// </summary>
        public List<IVendasReceberDto> ConsultarReceberAnaliseCarteira(string empresas)
        {

            List<IVendasReceberDto> ReceberAnaliseCarteiraList = new List<IVendasReceberDto>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                ReceberAnaliseCarteiraList = unitOfWork.NewService<IContasReceberService>().ConsultarReceberAnaliseCarteira(empresas).ToList();
            }

            return ReceberAnaliseCarteiraList;

        }
        /// <summary>
        /// Feeds the vendasrecebidas entry with one line per received instalment, carrying the
        /// totals broken down into principal, interest, correction, fine and discounts.
        /// </summary>
        public List<IRecebidasEmpresaObraDto> ConsultarRecebidasAnaliseCarteira(string empresas)
        {

            List<IRecebidasEmpresaObraDto> RecebidasEmpresaObraList = new List<IRecebidasEmpresaObraDto>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                RecebidasEmpresaObraList = unitOfWork.NewService<IContasReceberService>().ConsultarRecebidasAnaliseCarteira(empresas).ToList();
            }

            return RecebidasEmpresaObraList;

        }
        /// <summary>
        /// Feeds the unidades entry, fifteen fields per sold unit, again keyed by ChaveVenda.
        /// </summary>
        public List<IUnidadesAnaliseCarteiraDTO> ConsultarUnidadesAnaliseCarteira(string empresas)
        {

            List<IUnidadesAnaliseCarteiraDTO> UnidadesAnaliseCarteiraList = new List<IUnidadesAnaliseCarteiraDTO>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                UnidadesAnaliseCarteiraList = unitOfWork.NewService<IContasReceberService>().ConsultarUnidadesAnaliseCarteira(empresas).ToList();
            }

            return UnidadesAnaliseCarteiraList;

        }
        /// <summary>
        /// Feeds the mutuarios entry, six fields per buyer of a sale, including the holder share
        /// PorcTitular_Cven.
        /// </summary>
        public List<IMutuariosAnaliseCarteiraDTO> ConsultarMutuariosAnaliseCarteira(string empresas)
        {

            List<IMutuariosAnaliseCarteiraDTO> MutuariosAnaliseCarteiraList = new List<IMutuariosAnaliseCarteiraDTO>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                MutuariosAnaliseCarteiraList = unitOfWork.NewService<IContasReceberService>().ConsultarMutuariosAnaliseCarteira(empresas).ToList();
            }

            return MutuariosAnaliseCarteiraList;

        }
        /// <summary>
        /// Feeds the plano indexador entry, five fields per index group and date attached to a
        /// sale.
        /// </summary>
        public List<IPlanoIndexadorAnaliseCarteiraDTO> ConsultarPlanoIndexadorAnaliseCarteira(string empresas)
        {

            List<IPlanoIndexadorAnaliseCarteiraDTO> PlanoIndexadorAnaliseCarteiraList = new List<IPlanoIndexadorAnaliseCarteiraDTO>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                PlanoIndexadorAnaliseCarteiraList = unitOfWork.NewService<IContasReceberService>().ConsultarPlanoIndexadorAnaliseCarteira(empresas).ToList();
            }

            return PlanoIndexadorAnaliseCarteiraList;

        }
        /// <summary>
        /// Feeds the spe geral entry, eight text fields per company: tax id, names, state
        /// registration, postal code, address, city and state.
        /// </summary>
        public List<ISPEGeralAnaliseCarteiraDTO> ConsultarSPEGeralAnaliseCarteira(string empresas)
        {

            List<ISPEGeralAnaliseCarteiraDTO> SPEGeralAnaliseCarteiraList = new List<ISPEGeralAnaliseCarteiraDTO>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                SPEGeralAnaliseCarteiraList = unitOfWork.NewService<IContasReceberService>().ConsultarSPEGeralAnaliseCarteira(empresas).ToList();
            }

            return SPEGeralAnaliseCarteiraList;

        }
        /// <summary>
        /// Feeds the spe pessoa entry, twelve fields per person linked to a company, with the role
        /// flags as the service returns them.
        /// </summary>
        public List<ISPEPessoaAnaliseCarteiraDTO> ConsultarSPEPessoaAnaliseCarteira(string empresas)
        {

            List<ISPEPessoaAnaliseCarteiraDTO> SPEPessoaAnaliseCarteiraList = new List<ISPEPessoaAnaliseCarteiraDTO>();
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                SPEPessoaAnaliseCarteiraList = unitOfWork.NewService<IContasReceberService>().ConsultarSPEPessoaAnaliseCarteira(empresas).ToList();
            }

            return SPEPessoaAnaliseCarteiraList;

        }
        /// <summary>
        /// Logs a completed send. Only metadata is stored: DadosEnvio_ei is left null, so the
        /// portfolio data itself is never persisted here.
        /// </summary>
        public void InserirEnviosIntegracoes()
        {

            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = unitOfWork.NewService<IContasReceberService>();

                // The entity comes from the service, and its fields are filled before the
                // transaction starts, so a failure while filling them leaves no open transaction.
                var item = serv.CreateNewEnviosIntegracoes();
                item.DadosEnvio_ei = null;
                // Uses local machine time, the same clock the file name and the CSV dates use.
                item.DataAcao_ei = DateTime.Now;
                item.OrigemEnvio_ei = "Análise de carteira";
                item.DestinoEnvio_ei = "BTG";
                // The acting user comes from the security context, not from the usuarioUAU
                // argument passed to EnviarArquivoBTG.
                item.UsuarioAcao_ei = ContextoSeguranca.UsuarioUAU;

                // The insert runs inside an explicit Begin/Commit. Without Commit, disposing the
                // unit of work would not keep the row.
                unitOfWork.Begin();
                serv.InserirEnviosIntegracoes(item);
                unitOfWork.Commit();

            }
        }


        /// <summary>
        /// Runs the ten queries, then writes one CSV entry per dataset plus the contact entry into
        /// a ZIP held in BytesArquivo. The queries run outside the try, so a database failure
        /// propagates to the caller. A failure while building the ZIP is only written to the
        /// console and returns false.
        /// </summary>
        bool GerarArquivoAnaliseCarteira(string empresas, string nomeCompleto, string telefone, string email, string preferenciaContato, string usuarioUAU)
        {

            // Progress advances by 10 after each of the ten queries and reaches 100 before packing
            // starts.
            UAUPrompt.SetMessageProgress("Consultando dados...", 0, 0);
            // Each query opens and closes its own unit of work, so the ten reads do not share a
            // connection or a snapshot. Rows changed between two queries can show up in one entry
            // and not in another.
            var SaldoContasList = ConsultaSaldoContas(empresas);

            UAUPrompt.SetMessageProgress("Consultando dados...", 10, 0);
            var DreAnaliseCarteiraList = ConsultarDreAnaliseCarteira(empresas);

            UAUPrompt.SetMessageProgress("Consultando dados...", 20, 0);
            var VendasAnaliseCarteiraList = ConsultarVendasAnaliseCarteira(empresas);

            UAUPrompt.SetMessageProgress("Consultando dados...", 30, 0);
            var ReceberAnaliseCarteiraList = ConsultarReceberAnaliseCarteira(empresas);

            UAUPrompt.SetMessageProgress("Consultando dados...", 40, 0);
            var RecebidasEmpresaObraList = ConsultarRecebidasAnaliseCarteira(empresas);

            UAUPrompt.SetMessageProgress("Consultando dados...", 50, 0);
            var UnidadesAnaliseCarteiraList = ConsultarUnidadesAnaliseCarteira(empresas);

            UAUPrompt.SetMessageProgress("Consultando dados...", 60, 0);
            var MutuariosAnaliseCarteiraList = ConsultarMutuariosAnaliseCarteira(empresas);

            UAUPrompt.SetMessageProgress("Consultando dados...", 70, 0);
            var PlanoIndexadorAnaliseCarteiraList = ConsultarPlanoIndexadorAnaliseCarteira(empresas);

            UAUPrompt.SetMessageProgress("Consultando dados...", 80, 0);
            var SPEGeralAnaliseCarteiraList = ConsultarSPEGeralAnaliseCarteira(empresas);

            UAUPrompt.SetMessageProgress("Consultando dados...", 90, 0);
            var SPEPessoaAnaliseCarteiraList = ConsultarSPEPessoaAnaliseCarteira(empresas);

            // From here on the bar shows 100 while packing runs; nothing in the packing code moves
            // it again.
            UAUPrompt.SetMessageProgress("Consultando dados...", 100, 0);

            try
            {
                // The +1 keeps the divisor from being zero when every list is empty. For example,
                // 399 rows become 400, which gives 0.25 percent per row.
                int totalRows = (SaldoContasList.Count() +
                                DreAnaliseCarteiraList.Count() +
                                VendasAnaliseCarteiraList.Count() +
                                ReceberAnaliseCarteiraList.Count() +
                                RecebidasEmpresaObraList.Count() +
                                UnidadesAnaliseCarteiraList.Count() +
                                MutuariosAnaliseCarteiraList.Count() +
                                PlanoIndexadorAnaliseCarteiraList.Count() +
                                SPEGeralAnaliseCarteiraList.Count() +
                                SPEPessoaAnaliseCarteiraList.Count()) + 1; // Total de linhas a processar para estimar o tempo

                double addPerc = (100 / (double)totalRows); // Calcula o percentual por registro processado


                // The date is taken once here, so every entry in the same ZIP shares one date
                // prefix even if packing crosses midnight.
                using (var stream = new MemoryStream())
                {
                    var dataAtual = DateTime.Now.ToString("yyyyMMdd");

                    // leaveOpen is true so the MemoryStream survives the archive's disposal. The
                    // archive must be disposed first, which writes the ZIP central directory, and
                    // only then can stream.ToArray() produce a valid file.
                    using (ZipArchive zipArchive = new ZipArchive(stream, ZipArchiveMode.Create, true))
                    {

                        // Writes a header line and then one line per row, with fields joined by
                        // ';'. The whole CSV is built in memory before the entry is opened. A
                        // header array and its row arrays must list fields in the same order and
                        // count.
                        void AdicionarCsvAoZip(string nomeArquivo, IEnumerable<string[]> dados, IEnumerable<string> cabecalho)
                        {
                            // Quotes a field only when it contains ';', a double quote, CR or LF,
                            // and doubles inner quotes. For example, a;b becomes "a;b" and say
                            // "hi" becomes "say ""hi""". A null field is returned as null, and
                            // string.Join writes it as an empty field.
                            string EscaparCampo(string campo) => campo != null && campo.IndexOfAny(new[] { ';', '"', '\r', '\n' }) >= 0 ? "\"" + campo.Replace("\"", "\"\"") + "\"" : campo;

                            StringBuilder csvBuilder = new StringBuilder();
                            // The header goes through the same escaping as the data, so a header
                            // with ';' would still form a single column.
                            csvBuilder.AppendLine(string.Join(";", cabecalho.Select(EscaparCampo)));

                            foreach (var linha in dados)
                            {
                                // AppendLine ends every line, the last one included, with
                                // Environment.NewLine.
                                csvBuilder.AppendLine(string.Join(";", linha.Select(EscaparCampo)));
                            }

                            // The entry is created only after the whole CSV text is ready, so an
                            // exception in a row selector leaves no half-written entry for that
                            // dataset. It still aborts the whole ZIP through the outer catch.
                            using (Stream arquivoCompactadoStream = zipArchive.CreateEntry(nomeArquivo).Open())
                            using (StreamWriter writer = new StreamWriter(arquivoCompactadoStream))
                            {
                                writer.Write(csvBuilder.ToString());
                            }
                        }

                        // CSV Dados Contato
                        var dadosContato = new[] { new[] { nomeCompleto, email, telefone, preferenciaContato, usuarioUAU, DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), ContextoSeguranca.CodigoCliente.ToString() } };
                        // Seven header fields line up with the single contact row: name, email,
                        // phone, contact preference, the usuarioUAU argument, the generation time
                        // in dd/MM/yyyy HH:mm:ss, and the client code from the security context.
                        var cabecalhoContato = new[] { "Nome Completo", "E-mail corporativo", "Telefone celular", "Preferencia de contato", "Usuário UAU", "Data/Hora", "ID do cliente" };
                        string NomeArquivoDados = "";
                        string Separador = " DADOSCONTATO ";
                        // Entry names follow
                        // "<yyyyMMdd>-talledex-empreendimentos-detalhado-<separator>-00001.csv".
                        // The separator is trimmed and lower-cased, and inner spaces are kept, so
                        // " SALDO CONTAS " becomes "saldo contas". ConverterParaCSV builds names
                        // the same way.
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";
                        // The contact entry is added first, so it is the first entry in the
                        // archive, ahead of the ten dataset entries.
                        AdicionarCsvAoZip(NomeArquivoDados, dadosContato, cabecalhoContato);



                        // CSV SaldoContas
                        var saldoContas = SaldoContasList.Select(saldo => new[] {
                            saldo.EMPRESA.ToString(), saldo.EMPRESA_BANCO, saldo.EMPRESA_BANCO_CONTA,
                            saldo.BANCO.ToString(), saldo.CONTA,
                            saldo.DATA_SALDO != DateTime.MinValue ? saldo.DATA_SALDO.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                            saldo.SALDO.ToString("F2"), saldo.Tipo_banco.ToString()
                        });
                        // In this entry and the ones after it, a date equal to DateTime.MinValue
                        // is written as an empty field instead of 01/01/0001. SALDO uses F2,
                        // always two decimals with the current culture's separator, while other
                        // numbers use plain ToString and keep whatever decimals they have.
                        Separador = " SALDO CONTAS ";
                        var cabecalhoSaldo = new[] { "EMPRESA", "EMPRESA_BANCO", "EMPRESA_BANCO_CONTA", "BANCO", "CONTA", "DATA_SALDO", "SALDO", "Tipo_banco" };
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";

                        AdicionarCsvAoZip(NomeArquivoDados, saldoContas, cabecalhoSaldo);


                        // CSV DRE
                        var dreCarteira = DreAnaliseCarteiraList.Select(dre => new[]
                        {
                                                dre.EMPRESA.ToString(), dre.OBRA, dre.ITEM,
                                                dre.DATA_PAGAMENTO != DateTime.MinValue ? dre.DATA_PAGAMENTO.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                dre.CAP, dre.Desc_cger
                                            });
                        // Six header names for the six fields built per DRE row above.
                        var cabecalhoDre = new[] { "EMPRESA", "OBRA", "ITEM", "DATA_PAGAMENTO", "CAP", "Desc_cger" };
                        Separador = " DRE ";
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";

                        AdicionarCsvAoZip(NomeArquivoDados, dreCarteira, cabecalhoDre);

                        // CSV VendasAnaliseCarteira
                        var vendasCarteira = VendasAnaliseCarteiraList.Select(venda => new[]
                                                                                                {
                                venda.Status_Ven, venda.Venda_Vinculada.ToString(), venda.Empresa_Ven.ToString(), venda.Obra_Ven, venda.cgc_emp, venda.Desc_Emp,
                                                                                                venda.descr_obr, venda.nome_pes, venda.nomefant_pes, venda.Tipo_pes,venda.cpf_pes, venda.Num_Ven, venda.ChaveVenda,
                                                                                                venda.STATUS_CARTEIRA, venda.DataCad_Ven != DateTime.MinValue ? venda.DataCad_Ven.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.Juros_Ven.ToString(), venda.Multa_Ven.ToString(), venda.Data_Ven != DateTime.MinValue ? venda.Data_Ven.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.DataIniContrato_Ven != DateTime.MinValue ? venda.DataIniContrato_Ven.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.DataFimContrato_Ven != DateTime.MinValue ? venda.DataFimContrato_Ven.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.ValorTot_Ven.ToString(), venda.Acrescimo_Ven.ToString(), venda.Desconto_Ven.ToString(),
                                                                                                venda.TotalVendaAcresDesc.ToString(), venda.JurContrato_Ven.ToString(), venda.Adiantamento_Ven.ToString(), venda.VlrLiberarCorretor_Ven.ToString(),
                                                                                                venda.VlrCorretagem_Ven.ToString(), venda.ValProvisaoCurto_Ven.ToString(), venda.ValProvisaoLongo_Ven.ToString(),
                                                                                                venda.ValProvisaoCurtoBaixa_Ven.ToString(), venda.ValProvisaoLongoBaixa_Ven.ToString(), venda.ValProvisaoCurtoCessao_Ven.ToString(),
                                                                                                venda.ValProvisaoLongoCessao_Ven.ToString(), venda.ValDescontoImposto_Ven.ToString(), venda.PlanoIndexador_Ven, venda.ReajusteAnual_Ven,
                                                                                                venda.GerarResiduo_Ven, venda.CobrarTaxaBol_Ven,
                                                                                                venda.CarenciaAtraso_Ven.ToString(), venda.RetroagirIdx_Ven.ToString(),
                                                                                                venda.DataBaseResiduo_Ven != DateTime.MinValue ? venda.DataBaseResiduo_Ven.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.CorrecaoAtr_Ven, venda.CorrecaoProRata_Ven, venda.CarenciaAtrasoCorrecao_Ven.ToString(),
                                                                                                venda.AntecipaCorrecao_Ven, venda.StatusEscritura_Ven, venda.StatusCobranca_Ven, venda.CobrarJurosRecPosChave_Ven,
                                                                                                venda.MultaFracionada_Ven, venda.AntecipaJurosLinear_Ven, venda.PeriodoMesReajuste_Ven.ToString(), venda.ZerarCorrecaoNegativa_Ven,
                                                                                                venda.JuroAtrasoMensal_Ven, venda.CorrecaoCrescente_Ven, venda.SPEDPisCofins_Ven, venda.CorrecaoAtrasoPerson_Ven,
                                                                                                venda.JurosAnual_Ven, venda.PeriodoMesJuros_Ven.ToString(), venda.TipoFianca_Ven, venda.Txt1Fianca_Ven, venda.Txt2Fianca_Ven,
                                                                                                venda.Txt3Fianca_Ven, venda.DataFianca_Ven != DateTime.MinValue ? venda.DataFianca_Ven.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.ValFianca_Ven.ToString(), venda.NomeSegIncendio_Ven, venda.ApoliceSegIncendio_Ven, venda.ValSegIncendio_Ven.ToString(),
                                                                                                venda.DataVencSegIncendio_Ven != DateTime.MinValue ? venda.DataVencSegIncendio_Ven.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.ValPrestServico_Ven.ToString(), venda.AnteciparCorrecaoProxPer_Ven, venda.NumVend_vhist.ToString(), venda.NumNovaVend_vhist.ToString(),
                                                                                                venda.DataAssinaturaCessao_vhist != DateTime.MinValue ? venda.DataAssinaturaCessao_vhist.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.DataCessao_Ven != DateTime.MinValue ? venda.DataCessao_Ven.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.DataCancel_Ven != DateTime.MinValue ? venda.DataCancel_Ven.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.Tipo_Cancelamento_Venda, venda.ContratoCEF_Ven,
                                                                                                venda.DataAssinatura_vfi != DateTime.MinValue ? venda.DataAssinatura_vfi.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                venda.ValorFinanciado_vfi.ToString(), venda.ValorPreFinanciamento_vfi.ToString()
                                                                                                });
                        // A header name for every field in the vendas row array, in the same
                        // order. Inserting a field in one list without the other shifts every
                        // column after it.
                        var cabecalhoVendas = new[] { "Status Venda", "Venda Vinculada", "Codigo SPE", "Codigo Obra", "CNPJ SPE", "Nome SPE", "Empreendimento", "Nome Mutuario", "Nome Fantasia Mutuario",
                                                                                                "Tipo Pessoa", "CPF-CNPJ", "Numero Venda", "ChaveVenda", "Possui Venda de Carteira", "Data Cad Venda ERP", "Perc Juros", "Perc Multa", "Data da Venda",
                                                                                                "Data inicio contrato venda", "Data fim contrato venda", "Valor Total Ven", "Valor de Acrescimo", "Valor Desconto", "Total Venda Com acrescimos e descontos",
                                                                                                "Juros Contrato", "Adiantamento", "Valor a liberar Corretor", "Valor Corretagem", "Valor Provisao Curto Prazo", "Valor Provisao Longo Prazo",
                                                                                                "Valor provisao curto prazo na baixa/cancelamento", "Valor provisao longo prazo na baixa/cancelamento", "Valor provisao curto prazo na cessao", "Valor provisao longo prazo na cessao",
                                                                                                "Valor total imposto na venda", "Possui plano indexador", "Reajuste nao mensal", "Gerar residuo",
                                                                                                "Cobrar taxa boleto", "Num Dias Carencia Cob Atraso",
                                                                                                "Meses Retroacao Indice", "Data Base Geracao Residuo", "Correcao por atraso", "Correcao proRata", "Numero dias carencia multa e juros",
                                                                                                "Cobra Correcao diaria em antecipacao", "Status Escritura", "Status Cobranca", "Cobra juros parc antes juros pago depois juros",
                                                                                                "Multa fracionada por dia", "Antecipacao linear de juros simples", "Periodicidade reajuste para vencimento nao mensal",
                                                                                                "Zera valor Correcao negativa", "Tipo calculo de juros por atraso", "Congela indice em deflacao", "Gera SPED Pis Cofins",
                                                                                                "Cobra Correcao mais proRata no mes de recebimento", "Calculo de juros contratual",
                                                                                                "Periodicidade juros contratuais nao mensal", "Tipo Fianca", "Desc Fianca 1", "Desc Fianca 2", "Desc Fianca 3", "Data Fianca", "Valor da Fianca",
                                                                                                "Seguradora Incendio", "Numero Apolice Seguro", "Valor Seguro Incendio", "Data Vencimento Seguro Incendio",
                                                                                                "Valor prestacao de servicos na venda", "Parcelas antecipadas com Correcao no proximo periodo", "Venda Anterior Cessao", "Nova Venda Cessao",
                                                                                                "Data assinatura Cessao", "Data Cessao de direito", "Data cancelamento da venda", "Tipo de cancelamento da venda",
                                                                                                "Numero de contrato de financiamento associativo CEF", "Data Assinatura Contrato Associativo", "Valor Financiado Associativo",
                                                                                                "Valor Pre financiamento Associativo" };
                        // The resulting entry name is
                        // "<yyyyMMdd>-talledex-empreendimentos-detalhado-vendas-00001.csv".
                        Separador = " VENDAS ";
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";
                        AdicionarCsvAoZip(NomeArquivoDados, vendasCarteira, cabecalhoVendas);



                        // CSV VendasReceberAnaliseCarteira
                        var vendasReceberCarteira = ReceberAnaliseCarteiraList.Select(receber => new[]
                        {
                                                                                                receber.ChaveVenda, receber.Empresa_prc.ToString(),receber.Obra_Prc, receber.NumVend_prc.ToString(),
                                                                                                receber.NumParc_Prc.ToString(), receber.NumParcGer_Prc.ToString(), receber.Tipo_Prc, receber.Tipo_Parcela,
                                                                                                receber.Data_Prc != DateTime.MinValue ? receber.Data_Prc.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                receber.Valor_Prc.ToString(), receber.ValParcela_crc.ToString(), receber.ValParcelaAntec_crc.ToString(),
                                                                                                receber.DataCalc_crc != DateTime.MinValue ? receber.DataCalc_crc.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                receber.AmortParc_Prc, receber.BegEndParc_Prc, receber.CarenciaAtraso_prc.ToString(),
                                                                                                receber.CarenciaAtrasoCorrecao_prc.ToString(),
                                                                                                receber.CobrarCorrecao_prc, receber.CobrarImposto_prc, receber.CobrarJurosAtr_prc, receber.CobrarJurosProRata_prc,
                                                                                                receber.CobrarMulta_prc, receber.CobrarTxAdm_prc, receber.DtIdxParc_Prc != DateTime.MinValue ? receber.DtIdxParc_Prc.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                receber.GrupoIdx_Prc.ToString(), receber.IdxReaj_Prc, receber.JurosParc_Prc.ToString(),receber.Origem_Prc.ToString(), receber.OrigemCusta_prc,
                                                                                                receber.TipoSeguro_prc, receber.ValDescontoCusta_prc.ToString(), receber.ValDescontoImposto_prc.ToString(),
                                                                                                receber.ValorResiduo_Prc.ToString(), receber.ValorTaxaBol_prc.ToString(), receber.Detalhes_Vencimento, receber.Descr_tv, receber.Descr_pcb, receber.BancoCbc_pcb.ToString()
                                                                                                });
                        // The header order follows the row array above. For example "Data de
                        // Vencimento" sits over Data_Prc and "Valor Principal" over Valor_Prc.
                        var cabecalhoVendasReceber = new[] { "ChaveVenda", "Id SPE", "Codigo Empreendimento", "Numero da Venda", "Numero da Parcela", "Numero geral da parcela", "Codigo Tipo Parcela",
                                                                                                "Tipo de Parcela", "Data de Vencimento", "Valor Principal", "Valor Reajustado", "Valor Reajustado Quitacao", "Data Atualizacao Valor Presente", "Amortizacao",
                                                                                                "Begin-End", "Dias de carencia para Atraso", "Dias de carencia para Atraso Correcao",
                                                                                                "Cobrar Correcao", "Cobrar Imposto", "Cobrar Juros Atraso",
                                                                                                "Cobrar Juros ProRata", "Cobrar Multa", "Cobrar Taxa Administracao", "Data Inicio Reajuste da Parcela", "Codigo do Grupo de Plano Indexador", "Codigo do indice de Reajuste",
                                                                                                "Taxa de Primeiro Juros da Parcela", "Num Parc Origem - Parcela Desm. Recb. Parcial", "Origem Custa", "Tipo Seguro", "Valor Desconto da Custa",
                                                                                                "Valor Desconto do Imposto", "Valor Residuo", "Valor Taxa Boleto", "Detalhes Vencimento", "Descr. Frequencia Vencimento", "DescrPcbAvulso", "Codigo Banco Cobranca" };

                        // The separator has no inner space, so the entry name uses the single word
                        // vendasreceber.
                        Separador = " VENDASRECEBER ";
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";
                        AdicionarCsvAoZip(NomeArquivoDados, vendasReceberCarteira, cabecalhoVendasReceber);


                        // CSV VendasRecebidasAnaliseCarteira
                        var recebidasCarteira = RecebidasEmpresaObraList.Select(recebida => new[]
                        {
                                                                                                recebida.Descricao_par, recebida.data_rec != DateTime.MinValue ? recebida.data_rec.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,
                                                                                                recebida.ParcType_Rec,
                                                                                                recebida.datavenci_rec != DateTime.MinValue ? recebida.datavenci_rec.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty, recebida.status_rec,
                                                                                                recebida.chavevenda, recebida.Valor_Total_Parcela.ToString(), recebida.Total_Confirmado.ToString(),
                                                                                                recebida.Total_N_Confirmado.ToString(), recebida.Total_Descontos.ToString(), recebida.Total_Custas.ToString(), recebida.Total_Desconto_Impostos.ToString(),
                                                                                                recebida.Total_Principal.ToString(), recebida.Valor_Total_Juros_Real.ToString(),
                                                                                                recebida.Valor_Total_Correcao.ToString(), recebida.Valor_Total_Multa.ToString(),
                                                                                                recebida.Valor_Total_Juros.ToString(), recebida.Valor_Total_Acrescimos.ToString(),
                                                                                                recebida.Valor_Total_Correcao_Atraso.ToString(), recebida.Valor_Total_Taxa_Boleto.ToString(),
                                                                                                recebida.Valor_Desconto_Adiantamento.ToString(), recebida.Valor_Recebido.ToString(),
                                                                                                recebida.idxreaj_rec, recebida.grupoidx_rec.ToString(),
                                                                                                recebida.dtidxparc_rec != DateTime.MinValue ? recebida.dtidxparc_rec.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty,recebida.dtcalreaj_rec != DateTime.MinValue ? recebida.dtcalreaj_rec.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty, recebida.amortparc_rec,
                                                                                                recebida.dtjurparc_rec != DateTime.MinValue ? recebida.dtjurparc_rec.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty, recebida.begendparc_rec, recebida.descr_ctp, recebida.tiposeguro_rec,
                                                                                                recebida.Total_Desconto_Condicional.ToString(), recebida.descr_tv, recebida.tipo_idx.ToString(), recebida.Descr_idx

                                                                                                });
                        // These headers contain accented characters, which end up in the entry as
                        // UTF-8 through the StreamWriter.
                        var cabecalhoRecebidas = new[] { "Tipo Parcela", "Data Recebimento", "Forma Recebimento", "Data Vencimento", "Status do Recebimento", "Chave Venda", "Valor Total Parcela", "Total Confirmado", "Total Não Confirmado",
                                                                                                "Total de Descontos", "Total de Custas", "Total de Desconto de Impostos", "Total Principal", "Valor Total de Juros Real", "Valor Total de Correção",
                                                                                                "Valor Total Multa", "Valor Total Juros", "Valor Total Acréscimos", "Valor Total Correção Atraso", "Valor Total Taxa Boleto", "Valor de Desconto Adiantamento",
                                                                                                "Valor Recebido", "Índice de Reajuste", "Grupo Indexador", "Data Início de Reajuste da Parcela", "Data de Cálculo de Reajuste da Parcela", "Tipo de Amortização", "Data Início de Cobrança de Juros",
                                                                                                "Begin-End", "Tipo de Custas", "Tipo de Seguro", "Total de Desconto Condicional", "Descrição Tipo Vencimento", "Tipo de Índice", "Descrição Índice" };
                        // The separator turns into the entry name part vendasrecebidas.
                        Separador = " VENDASRECEBIDAS ";
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";
                        AdicionarCsvAoZip(NomeArquivoDados, recebidasCarteira, cabecalhoRecebidas);

                        // CSV UnidadesAnaliseCarteira
                        var unidadesCarteira = UnidadesAnaliseCarteiraList.Select(unidade => new[]
                        {
                                                      unidade.ChaveVenda, unidade.CodPerson_Itv.ToString(), unidade.Contrato_Itv.ToString(), unidade.PorcentComissao_itv.ToString(),
                                                      unidade.PrecoProc_Itv.ToString(), unidade.Produto_Itv.ToString(), unidade.Descricao_psc, unidade.Qtde_Itv.ToString(), unidade.ValComissaoDir_Itv.ToString(),
                                                      unidade.Identificador_unid, unidade.DataEntregaChaves.HasValue ? unidade.DataEntregaChaves.Value.ToString("dd/MM/yyyy") : string.Empty,
                                                      unidade.Descr_status, unidade.UnidadeVendidaDacao_unid.ToString(), unidade.FracaoIdeal_unid.ToString(), unidade.FracaoIdealDecimal_unid.ToString()
                                                      });
                        // DataEntregaChaves is nullable. It is written as a date only, dd/MM/yyyy,
                        // and as empty when it has no value, unlike the other dates here, which
                        // carry a time and test against DateTime.MinValue.
                        var cabecalhoUnidade = new[] { "ChaveVenda", "Codigo da Personalizacao", "Contrato", "Percentual Comissao", "Preco Unitario", "Codigo Produto", "Descricao Produto", "Quantidade Vendida", "Valor Comissao Direta",
                                                      "Identificador da Unidade", "Data de Entrega das Chaves", "Status Venda", "Unidade Vendida Dacao", "Fracao Ideal", "Fracao Ideal Decimal" };
                        // The separator becomes unidades in the entry name.
                        Separador = " UNIDADES ";
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";
                        AdicionarCsvAoZip(NomeArquivoDados, unidadesCarteira, cabecalhoUnidade);

                        // CSV MutuariosAnaliseCarteira
                        var mutuariosCarteira = MutuariosAnaliseCarteiraList.Select(mutuarios => new[]
                        {
                                                                                                mutuarios.ChaveVenda, mutuarios.tipo_pes.ToString(), mutuarios.nome_pes, mutuarios.Tipo_Pessoa, mutuarios.cpf_pes,
                                                                                                mutuarios.PorcTitular_Cven.ToString()
                                                                                                });
                        // Six header names, matching the six values per buyer row above.
                        Separador = " MUTUARIOS ";
                        var cabecalhoMutuario = new[] { "ChaveVenda", "Codigo Tipo Pessoa", "Nome", "Tipo Pessoa", "CPF/CNPJ", "Proc. Titular" };
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";
                        AdicionarCsvAoZip(NomeArquivoDados, mutuariosCarteira, cabecalhoMutuario);

                        // CSV PlanoIndexadorAnaliseCarteira
                        var planoIndexadorCarteira = PlanoIndexadorAnaliseCarteiraList.Select(planoIndexador => new[]
                        {
                                                                                                planoIndexador.ChaveVenda, planoIndexador.GrupoIdx_pidx.ToString(),
                                                                                                planoIndexador.Data_pidx != DateTime.MinValue ? planoIndexador.Data_pidx.ToString("dd/MM/yyyy HH:mm:ss") : string.Empty, planoIndexador.IdxReaj_pidx,
                                                                                                planoIndexador.Descr_idx
                                                                                                });
                        // The inner space is kept, so the entry name contains "plano indexador"
                        // with a space.
                        Separador = " PLANO INDEXADOR ";
                        var cabecalhoPlanoIndexador = new[] { "ChaveVenda", "Grupo Indexador", "Data indice", "Indice Reajuste", "Descr. Indice Reajuste" };
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";
                        AdicionarCsvAoZip(NomeArquivoDados, planoIndexadorCarteira, cabecalhoPlanoIndexador);

                        // CSV SPEGeralAnaliseCarteira
                        var speGeralCarteira = SPEGeralAnaliseCarteiraList.Select(speGeral => new[]
                        {
                                                                                                speGeral.CGC_emp, speGeral.Desc_emp, speGeral.NomeFantasia_emp, speGeral.IE_emp, speGeral.CEP_emp, speGeral.Endereco_emp, speGeral.Cidade_emp, speGeral.UF_emp
                                                                                                });
                        // Every field in this entry is already a string, so no number or date
                        // formatting applies.
                        Separador = " SPE GERAL ";
                        var cabecalhoSpeGeral = new[] { "CNPJ SPE", "Nome SPE", "Nome Fantasia", "IE", "CEP", "Endereco", "Cidade", "UF" };
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";
                        AdicionarCsvAoZip(NomeArquivoDados, speGeralCarteira, cabecalhoSpeGeral);

                        // CSV SPEPessoaAnaliseCarteira
                        var spePessoaCarteira = SPEPessoaAnaliseCarteiraList.Select(spePessoa => new[]
                        {
                                                                                                spePessoa.Empresa_epr.ToString(), spePessoa.CGC_emp, spePessoa.Desc_emp, spePessoa.cpf_pes, spePessoa.nome_pes, spePessoa.Descr_cad,
                                                                                                spePessoa.CodQualifAssinante_epr, spePessoa.RespPrincipal_epr, spePessoa.EncarregadoLgpd_epr, spePessoa.RespContatoESocial_epr, spePessoa.SignatarioSped_epr, spePessoa.RespInformacoesESocial_epr
                                                                                                });
                        // Twelve headers for the twelve values per person row above. The entry
                        // name contains "spe pessoa" with its inner space.
                        Separador = " SPE PESSOA ";
                        var cabecalhoSpePessoa = new[] { "Empresa", "CNPJ SPE", "Descr. SPE", "CPF-CNPJ Responsavel", "Nome Responsavel", "Cargo", "Assina pela empresa", "Responsavel Principal", "Encarregado LGPD", "ESocial", "Signatario SPED", "Informacoes eSocial" };
                        NomeArquivoDados = $"{dataAtual}-talledex-empreendimentos-detalhado-{Separador.Trim().ToLower()}-00001.csv";
                        AdicionarCsvAoZip(NomeArquivoDados, spePessoaCarteira, cabecalhoSpePessoa);
                    }

                    // This is reached only after the using block above has closed the archive.
                    // Reading the bytes inside that block would give an incomplete ZIP.
                    BytesArquivo = stream.ToArray();
                    // The true result means BytesArquivo now holds a closed archive with eleven
                    // entries.
                    return true;
                }
            }
            catch (Exception ex)
            {
                // Only the message goes to the console, and the caller sees just false.
                // BytesArquivo keeps whatever it held before this call.
                Console.WriteLine("Erro ao gerar o arquivo de análise: " + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Método que Descriptografa os dados para autenticar na api do data lake
        /// </summary>
        private void DescriptografarDados()
        {
            // All four holders are recreated on every call, so values from a previous sandbox or
            // production run are not carried over. Only the pair for the current mode gets filled.
            acess_key = new SecureString();
            client_secret = new SecureString();
            acess_key_sandbox = new SecureString();
            client_secret_sandbox = new SecureString();

            // The crypto service is taken from the factory on every call. Its AES routine turns
            // each encrypted part into plain text, which is then copied character by character
            // into a SecureString.
            IUAUCriptografia cripto = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
            if (isSandbox)
            {
                // Each constant holds two encrypted parts separated by '|'. Part 0 decrypts to the
                // access key and part 1 to the client secret.
                var accessKeyDectyp = cripto.AlgorithmAes.Descriptografar(accessKeySandbox.Split('|').ElementAt(0));
                // The decrypted text is appended one character at a time because SecureString has
                // no constructor that takes a string.
                foreach (var letter in accessKeyDectyp)
                    acess_key_sandbox.AppendChar(letter);
                accessKeyDectyp = cripto.AlgorithmAes.Descriptografar(accessKeySandbox.Split('|').ElementAt(1));
                foreach (var letter in accessKeyDectyp)
                    client_secret_sandbox.AppendChar(letter);

            }
            else
            {
                // The production branch splits its own constant the same way: part 0 goes to
                // acess_key and part 1 to client_secret.
                var accessKeyDectyp = cripto.AlgorithmAes.Descriptografar(accessKey.Split('|').ElementAt(0));
                foreach (var letter in accessKeyDectyp)
                    acess_key.AppendChar(letter);
                accessKeyDectyp = cripto.AlgorithmAes.Descriptografar(accessKey.Split('|').ElementAt(1));
                foreach (var letter in accessKeyDectyp)
                    client_secret.AppendChar(letter);

            }
        }


        /// <summary>
        /// Método que obtem o token da api
        /// </summary>
        /// <returns></returns>
        private bool ObterTokenAcesso()
        {
            // Signs in with the decrypted key pair and the tenant name. On status 200 it stores
            // the response and the token parsed from it. On any other status it returns false and
            // leaves Auth as it was.
            Encoding encoding = Encoding.UTF8;
            // The request body has three values: accessKey, secret and tenantName, all filled in
            // the branch below.
            var request = new RequestAuthDataLake();
            DescriptografarDados();
            // The protocol settings are applied before the request because ServicePointManager
            // applies to connections opened after the change.
            SetaProtocolosSeguranca();
            // This empty route is only a placeholder. Both branches replace it with the sign-in
            // URL for their mode.
            var method = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, "");
            var apiRequest = new ApiRequest();

            if (isSandbox)
            {
                // SecureStringToBSTR makes an unmanaged copy of the secret. PtrToStringUni reads
                // it into a managed string, and ZeroFreeBSTR then overwrites the unmanaged copy
                // with zeros and frees it.
                var valueSecure = System.Runtime.InteropServices.Marshal.SecureStringToBSTR(acess_key_sandbox);
                var valueSecure2 = System.Runtime.InteropServices.Marshal.SecureStringToBSTR(client_secret_sandbox);
                // The SecureString contents are copied into plain strings here because the JSON
                // body needs them as text.
                request.accessKey = System.Runtime.InteropServices.Marshal.PtrToStringUni(valueSecure);
                request.secret = System.Runtime.InteropServices.Marshal.PtrToStringUni(valueSecure2);
                System.Runtime.InteropServices.Marshal.ZeroFreeBSTR(valueSecure);
                System.Runtime.InteropServices.Marshal.ZeroFreeBSTR(valueSecure2);
                request.tenantName = tenantName;
                method = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, Url_Autenticacao_Sandbox);
            }
            else
            {
                var valueSecure = System.Runtime.InteropServices.Marshal.SecureStringToBSTR(acess_key);
                var valueSecure2 = System.Runtime.InteropServices.Marshal.SecureStringToBSTR(client_secret);
                request.accessKey = System.Runtime.InteropServices.Marshal.PtrToStringUni(valueSecure);
                request.secret = System.Runtime.InteropServices.Marshal.PtrToStringUni(valueSecure2);
                System.Runtime.InteropServices.Marshal.ZeroFreeBSTR(valueSecure);
                System.Runtime.InteropServices.Marshal.ZeroFreeBSTR(valueSecure2);
                request.tenantName = tenantName;
                method = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, Url_Autenticacao);
            }

            // The DTO is serialised as the JSON body, so its property names become the JSON keys
            // sent to the sign-in endpoint.
            apiRequest.AddObjectJson(request);



            // The response is checked only by status code. Any status other than 200 makes the
            // method return false, and the caller resets the progress bar.
            var response = ExecutarRequest(method, apiRequest, false, null);
            if (response.StatusCode == 200)
            {
                // A 200 body that does not match ResponseTokenDataLake, or one with a missing
                // jsonToken, throws here instead of returning false.
                ResponseAuth = response.DeserializarResposta<ResponseTokenDataLake>();
                // The access token arrives as a JSON string nested inside the response body, so it
                // is deserialised a second time.
                Auth = JsonDeserializar<TokenDataLake>(ResponseAuth.jsonToken);
                return true;
            }
            else
            {
                return false;
            }

        }

        /// <summary>
        /// Método que faz a solicitação de upload do zip pro data lake
        /// </summary>
        /// <param name="isComplete"></param>
        /// <returns></returns>
        private bool RequestCompleteUpload(bool isComplete)
        {
            // With isComplete false, this asks the data lake for an upload URL, which is read from
            // ResponseUpRequest. With true, it confirms the upload of the same file. Both calls
            // must carry an identical fileName for the confirmation to match the requested upload.
            var request = new ApiRequest();

            // The same payload class serves both the upload request and the completion call. Only
            // the target URL differs.
            var status = new PayloadRequestCompleteUploadBody();
            SetaProtocolosSeguranca();
            // The client code from the security context is sent as codeCli on both calls.
            status.codeCli = ContextoSeguranca.CodigoCliente;

            // valores dos nodes estáticos dentro do datalake
            status.domainName = "senior";
            status.userName = "talledex";
            status.baseName = "seniorcapitalfiles";
            // The path is built as "empreendimentos-detalhado-1.0.0/<yyyyMMdd>/<NomeArquivo>.zip".
            // The date is recomputed on each call.
            status.fileName = $"empreendimentos-detalhado-1.0.0/{DateTime.Now.ToString("yyyyMMdd")}/{NomeArquivo}.zip";

            request.AddObjectJson(status);

            // Placeholder route that one of the four branches below replaces with the URL for the
            // mode and the step.
            var method = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, "");
            if (isComplete)
            {
                if (isSandbox)
                {
                    method = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, Url_CompleteUpload_Sandbox);
                }
                else
                {
                    method = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, Url_CompleteUpload);
                }
            }
            else
            {
                if (isSandbox)
                {
                    method = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, Url_RequestUpload_Sandbox);
                }
                else
                {
                    method = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, Url_RequestUpload);
                }
            }
            // Auth must already hold a token from ObterTokenAcesso; it is read here without a
            // check.
            method.HeaderParameter.Add("Authorization", "Bearer " + Auth.access_token);
            var response = ExecutarRequest(method, request, false, null);

            if (response.StatusCode == 200)
            {
                // On the completion call this overwrites the upload request response as well.
                // UploadArquivo has already read the url by then.
                ResponseUpRequest = response.DeserializarResposta<ResponseRequestUpload>();
                return true;
            }
            else
                return false;
        }


        /// <summary>
        /// Exports the eleven named worksheets of a workbook as ';'-separated text files in the
        /// current directory and returns their paths. Worksheets are looked up by these exact
        /// names, including the surrounding spaces. Progress rises by 9 per sheet, ending at 99
        /// after eleven sheets.
        /// </summary>
        private string[] ConverterParaCSV(ExcelPackage tabExcel)
        {


            // The date is taken once, so all eleven files written by one call share the same date
            // prefix.
            var dataAtual = DateTime.Now.ToString("yyyyMMdd");

            // The names and order match the separators GerarArquivoAnaliseCarteira uses, so each
            // file here gets the same name as the matching ZIP entry.
            var Tabelas = new List<string>();
            Tabelas.Add(" DADOSCONTATO ");
            Tabelas.Add(" SALDO CONTAS ");
            Tabelas.Add(" DRE ");
            Tabelas.Add(" VENDAS ");
            Tabelas.Add(" VENDASRECEBER ");
            Tabelas.Add(" VENDASRECEBIDAS ");
            Tabelas.Add(" UNIDADES ");
            Tabelas.Add(" MUTUARIOS ");
            Tabelas.Add(" PLANO INDEXADOR ");
            Tabelas.Add(" SPE GERAL ");
            Tabelas.Add(" SPE PESSOA ");

            var Lista = new List<string>();
            int porcentagem = 0;//Porcentagem de progresso da conversão
            UAUPrompt.SetMessageProgress("Convertendo dados para o envio...", porcentagem, 0);
            foreach (string worksheetName in Tabelas)
            {
                // A sheet that is not found gives null, and a sheet with no cells has a null
                // Dimension. Either case throws on the next line and stops the whole conversion.
                var worksheet = tabExcel.Workbook.Worksheets[worksheetName];
                ExcelCellAddress startCell = worksheet.Dimension.Start;
                ExcelCellAddress endCell = worksheet.Dimension.End;

                // The text is built by repeated string concatenation, and each row ends with
                // Environment.NewLine, the last row included.
                string csvData = "";
                for (int row = startCell.Row; row <= endCell.Row; row++)
                {
                    for (int col = startCell.Column; col <= endCell.Column; col++)
                    {
                        // The separator is placed only between cells, so no line starts or ends
                        // with ';'. Cell Text is the displayed text, so cell number formats carry
                        // into the output.
                        if (col == startCell.Column)
                            csvData += worksheet.Cells[row, col].Text;
                        else
                            csvData += ";" + worksheet.Cells[row, col].Text;
                    }
                    csvData += Environment.NewLine;
                }

                // The path is relative, so the file is written to the process's current directory.
                // For " SPE GERAL " the name part is "spe geral".
                string filePath = dataAtual + "-talledex-empreendimentos-detalhado-" + worksheetName.Trim().ToLower() + "-00001.csv";
                // WriteAllText replaces any file with the same name and writes UTF-8 without a
                // byte order mark.
                File.WriteAllText(filePath, csvData);
                Lista.Add(filePath);
                porcentagem += 9;
                UAUPrompt.SetMessageProgress("Convertendo dados para o envio...", porcentagem, 0);
            }

            return Lista.ToArray();
        }

        /// <summary>
        /// Método que realiza o upload do arquivo para o data lake
        /// </summary>
        /// <returns></returns>
        private bool UploadArquivo()
        {
            // The order is fixed. First the token, then the upload request that yields the target
            // URL, then the PUT of the ZIP, and only after a 200 from the PUT, the completion
            // call.
            UAUPrompt.SetMessageProgress("Enviando dados...", 0, 0);
            //Obtem o token
            if (!ObterTokenAcesso())
            {
                // On a failed sign-in, progress goes back to 0 and nothing else is attempted.
                UAUPrompt.SetProgress(0);
                return false;
            }
            UAUPrompt.SetMessageProgress("Enviando dados...", 20, 0);

            //Obtem a url do arquivo
            if (!RequestCompleteUpload(false))
            {
                // Without an upload URL there is nowhere to PUT the file, so the method stops
                // here.
                UAUPrompt.SetProgress(0);
                return false;
            }

            UAUPrompt.SetMessageProgress("Enviando dados...", 40, 0);
            //seta a rota os dados na rota externa do DataLake
            var methodS3 = new ApiMethodRoute(TipoMetodo.PUT, TipoContent.Xml, ResponseUpRequest.url); // ResponseRequestUpload.url cai nessa rota de dataLake

            // The protocol settings are applied again before the PUT, right before the connection
            // to the returned URL is opened.
            SetaProtocolosSeguranca();
            using (var memoryStream = new MemoryStream())
            {
                // leaveOpen is true so memoryStream stays usable after the writer is disposed.
                // Flush must run before the raw ZIP bytes are written, or the multipart header
                // text would land after them.
                using (StreamWriter writer = new StreamWriter(memoryStream, new UTF8Encoding(false), 1024, true))
                {
                    // The multipart body is assembled by hand with the literal boundary
                    // "boundary". It consists of the header lines, a blank line, the ZIP bytes and
                    // the closing "--boundary--" line.
                    string formDataHeader = $@"form-data; name=""file""; filename=""{NomeArquivo}.zip""";
                    // WriteLine ends each header line with Environment.NewLine. The blank
                    // WriteLine separates the part headers from the ZIP bytes.
                    writer.WriteLine($@"--boundary");
                    writer.WriteLine(formDataHeader);
                    writer.WriteLine($@"Content-Type: {"application/zip"}");
                    writer.WriteLine();
                    writer.Flush();

                    // The ZIP bytes go straight into the stream, not through the writer, so no
                    // text encoding touches them.
                    memoryStream.Write(BytesArquivo, 0, BytesArquivo.Length);

                    // The closing boundary starts with CRLF so that it begins on its own line
                    // after the binary content.
                    memoryStream.Write(Encoding.UTF8.GetBytes($"\r\n--boundary--\r\n"), 0, Encoding.UTF8.GetBytes($"\r\n--boundary--\r\n").Length);

                    var apiRequest = new ApiRequest();
                    apiRequest.AddItem("multipart/form-data", memoryStream.ToArray());
                    // The body sent is a fresh copy of the full multipart buffer: header, ZIP and
                    // closing boundary.
                    var response = ExecutarRequest(methodS3, memoryStream.ToArray());
                    // Progress moves to 95 before the status is checked, so it shows 95 briefly
                    // even when the PUT failed.
                    UAUPrompt.SetMessageProgress("Enviando dados...", 95, 0);

                    if (response.StatusCode == 200)
                    {
                        // The completion reuses the same NomeArquivo. A failure here still returns
                        // false, even though the PUT itself succeeded.
                        if (!RequestCompleteUpload(true))
                        {
                            UAUPrompt.SetProgress(0);
                            return false;
                        }
                        UAUPrompt.SetMessageProgress("Dados enviados com sucesso", 100, 10);
                        return true;

                    }
                    else
                    {
                        // On a non-200 response the progress bar is reset and the completion call
                        // is skipped.
                        UAUPrompt.SetProgress(0);
                        return false;
                    }
                }
            }


        }

        /// <summary>
        /// These settings are process-wide on .NET Framework and affect every later HTTP connection
        /// in the AppDomain, not only these calls. Only TLS 1.2 stays enabled.
        /// </summary>
        private void SetaProtocolosSeguranca()
        {
            // With Expect100Continue on, a request with a body sends an Expect: 100-continue
            // header and waits for the server to answer before sending the body.
            System.Net.ServicePointManager.Expect100Continue = true;
            // Assigning Tls12 replaces the previous flag set, so older protocols are turned off
            // for later connections.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;
        }

        /// <summary>
        /// Método principal que chama os outros métodos
        /// </summary>
        public bool EnviarArquivoBTG(string empresas, string nomeCompleto, string telefone, string email, string preferenciaContato, string usuarioUAU, string cnpjEmp)
        {

            // The CNPJ is stored first because the file name on the next line embeds it.
            CNPJCli = cnpjEmp;
            //Cria o nome do arquivo
            NomeArquivo = $"talledex-{CNPJCli}-empreendimentos-detalhado-{DateTime.Now.ToString("yyyyMMddHHmmsssfff")}";

            // Database errors from the queries are thrown out of this call. Packing errors come
            // back as false, and no network call is made.
            if (!GerarArquivoAnaliseCarteira(empresas, nomeCompleto, telefone, email, preferenciaContato, usuarioUAU))
                return false;
            // Any step of the upload that fails returns false here, so no send record is written
            // for it.
            if (UploadArquivo())
            {
                // The record is written only after the upload is confirmed. If the insert throws,
                // the exception reaches the caller even though the file was already delivered.
                InserirEnviosIntegracoes();
                return true;
            }
            else
            {
                return false;
            }

        }

        /// <summary>
        /// Exposes the base class JSON deserialiser for callers outside this class.
        /// </summary>
        public T DesserializaJsonDadosEmpresa<T>(string json)
        {
            // The type parameter is passed straight through, so the caller chooses the target type
            // and gets whatever the base deserialiser returns.
            return JsonDeserializar<T>(json);
        }
    }


}
