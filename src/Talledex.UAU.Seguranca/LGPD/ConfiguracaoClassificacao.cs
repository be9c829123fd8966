/*
 * Builds a catalogue that tags person-data columns with the layouts that use them and with the
 * Classificacao values each tag covers, using extension methods on List<MapaLayoutFiscal>. Each
 * layout method reads column names from an Info type's ColumnNames() and takes the table from the
 * matching repository object's QuerySource. It appends one MapaLayoutFiscal per column, then calls
 * ConfigurarCampoObrigatorio, which appends a shared set of bank, document, naturality and phone
 * columns under the same layout. The list passed in is the only shared state, and the methods only
 * append to it. The caller therefore decides which layouts end up in the catalogue and in what
 * order their entries appear.
 */
using Talledex.UAU.Repositorio;
using System.Collections.Generic;

namespace Talledex.UAU.Seguranca.LGPD
{
    /// <summary>
    /// A top-level static class with no access modifier is internal, so these extension methods can
    /// be called only from inside this assembly. The class has no fields. Each method works only on
    /// the list it extends and on Info and repository objects it creates during the call, so
    /// nothing carries over between calls. Repeating a call appends a second full set of entries,
    /// because List.Add keeps every item it is given.
    /// </summary>
    static class ConfiguracaoClassificacao {

        #region Rais
        /// <summary>
        /// Appends the RAIS entries, each tagged only with Classificacao.Funcionario. In order:
        /// seven Pessoas columns, thirteen PesEndereco columns, three PesTel columns, nine PesFis
        /// columns and seven PesFisDeficiencia columns, then the seven entries from
        /// ConfigurarCampoObrigatorio. That makes 7 + 13 + 3 + 9 + 7 + 7 = 46 Adds. The list is not
        /// checked for null; a null list makes the first Add throw NullReferenceException before
        /// any entry is stored.
        /// </summary>
        public static void ConfigurarRAIS(this List<MapaLayoutFiscal> layoutFiscal) {
            // The Info object is created only to call ColumnNames(). The object that call returns
            // is read once and kept in a local, and its members supply the column argument of
            // every entry for the Pessoas table below.
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            // A Pessoas object is constructed only to read its QuerySource. Origem keeps that
            // value for every Add that follows until it is reassigned at the next table block. A
            // new column inserted above a reassignment is paired with the previous table, so a
            // column must go after the reassignment for its own table.
            var Origem = new Pessoas().QuerySource;                       

            // Each MapaLayoutFiscal takes three arguments: the table source, the column, and a
            // LayoutFiscal holding the layout plus the classifications that apply. Every one of
            // the twenty-two layout methods in this class opens with Nome_pes and then Cpf_pes, so
            // those two Pessoas columns are tagged for each of them.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                          , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            // CNAE_pes is mapped in this method only; no other layout method in the class adds it.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.CNAE_pes
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            // CEI_Pes is mapped in three layout methods: RAIS, SEFIP and NIS.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.CEI_Pes
                      , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            // The address block lists the same thirteen PesEndereco columns, Endereco_pend through
            // NomeEmp_pend, in the same order. Eighteen layout methods repeat it, each with its
            // own copy of the thirteen Adds. Adding a column here therefore tags it for RAIS only.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            // The table and the column go to MapaLayoutFiscal as two separate arguments. The
            // PesEnderecoInfo names below are paired with the address table only because Origem is
            // reassigned on this line first.
            Origem = new PesEndereco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));


            // RAIS maps all three PesTel columns, Fone_tel, Ddd_tel and Ram_tel, in its own body.
            // Most other layouts add only Ram_tel here.
            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Fone_tel
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ddd_tel
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));



            // These are the nine PesFis columns for RAIS. Naturalid_pf is not among them; it
            // reaches every layout through ConfigurarCampoObrigatorio.
            PesFisInfo column3 = new PesFisInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesFis().QuerySource;

            // Sexo_pf is mapped in five layout methods: RAIS, DIRF, CAGED, eSocial and
            // SeguroDesemprego.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Sexo_pf
                        , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Nacion_pf
                         , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodNacao_pf
                        , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodGrau_pf
                      , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodRaca_pf
                      , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.UfNasc_pf
                      , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CidadeNat_pf
                      , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodNacaoOrigem_pf
                      , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            // CodMunicNasc_pf, UfNasc_pf and CidadeNat_pf are mapped only in RAIS and eSocial.
            // Their meaning for other layouts comes from nowhere else in this class.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodMunicNasc_pf
                      , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));



            // These are the seven PesFisDeficiencia columns, Fisica_PesDef through
            // Observacao_PesDef. CAGED and eSocial list the same seven in the same order, each in
            // its own block of Adds, so a change to one list leaves the other two as they are.
            PesFisDeficienciaInfo column4 = new PesFisDeficienciaInfo();
            var columnName4 = column4.ColumnNames();
            Origem = new PesFisDeficiencia().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Fisica_PesDef
                     , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Auditiva_PesDef
                     , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Visual_PesDef
                     , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Mental_PesDef
                     , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Intelectual_PesDef
                    , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Reabilitado_PesDef
                   , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Observacao_PesDef
                  , new LayoutFiscal(LayoutFiscal.RAIS, Classificacao.Funcionario)));
            
            // Appends the shared bank, naturality, document and phone entries under RAIS and
            // Funcionario, the same tag as the entries above. It runs after the layout-specific
            // Adds, so those seven entries are the last ones RAIS appends. Removing the call would
            // leave RAIS without Banco_pcb, Agencia_pcb, Conta_pcb, Naturalid_pf and Registro_Doc.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.RAIS, Classificacao.Funcionario);
        }

        #endregion Rais

        #region Dimob        

        /// <summary>
        /// Appends the DIMOB entries, each tagged Classificacao.Cliente. In order: Nome_pes and
        /// Cpf_pes, the thirteen address columns, one PesFis column, then the shared set. That
        /// makes 2 + 13 + 1 + 7 = 23 entries. DIMOB has no PesTel block, so its only phone columns
        /// are Fone_tel and Ddd_tel from ConfigurarCampoObrigatorio; Ram_tel is not mapped.
        /// </summary>
        public static void ConfigurarDIMOB(this List<MapaLayoutFiscal> layoutFiscal) {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            // Unlike the Funcionario layouts, DIMOB tags only Nome_pes and Cpf_pes from Pessoas.
            // Email_pes, Dtnasc_pes and the other Pessoas columns are not mapped for this layout.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));



            // This is the standard thirteen-column address block, tagged with Cliente instead of
            // Funcionario. Apart from the layout constant, the classification argument is what
            // separates these Adds from the same block in RAIS.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));



            PesFisInfo column2 = new PesFisInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesFis().QuerySource;

            // CodNacaoOrigem_pf is the one PesFis column DIMOB maps itself. Naturalid_pf still
            // arrives for DIMOB through the closing ConfigurarCampoObrigatorio call.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.CodNacaoOrigem_pf
                        , new LayoutFiscal(LayoutFiscal.DIMOB, Classificacao.Cliente)));
            
            // Passing Cliente gives the shared columns the same classification as every DIMOB
            // entry above. A different value here would tag the bank, document and phone columns
            // for classifications the rest of DIMOB does not use.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.DIMOB, Classificacao.Cliente);
        }

        #endregion Dimob

        #region DIRF

        /// <summary>
        /// Appends the DIRF entries, each tagged Funcionario. In order: four Pessoas columns, three
        /// PesTel columns, two PesFis columns and nine PessoasDoc columns, then the shared set, for
        /// 4 + 3 + 2 + 9 + 7 = 25 entries. DIRF has no PesEndereco block, so no address column is
        /// tagged for this layout.
        /// </summary>
        public static void ConfigurarDIRF(this List<MapaLayoutFiscal> layoutFiscal) {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            // Dtnasc_pes is mapped in twelve of the layout methods. DIMOB, REINF, EFD
            // Contribuição, EFD ICMS IPI, NFe, Boleto, SPC, Cobranca, ECF and ECD leave it out.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));


            // Like RAIS, DIRF maps all three PesTel columns in its own body, not Ram_tel alone.
            PesTelInfo column1 = new PesTelInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Fone_tel
                         , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Ddd_tel
                         , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));



            // DIRF takes only Sexo_pf and Nacion_pf from PesFis. The block still needs its own
            // Origem reassignment, so that these two columns are not paired with the PesTel source
            // above.
            PesFisInfo column2 = new PesFisInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesFis().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Sexo_pf
                        , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Nacion_pf
                         , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));



            // The PessoasDoc block holds nine document columns, OrgaoEmissor_Doc through
            // SeqConselho_Doc. Registro_Doc is not listed because ConfigurarCampoObrigatorio adds
            // it for every layout. SEFIP and eSocial list the same nine; ECF lists seven of them,
            // without ZonaEleit_Doc and Secao_Doc.
            PessoasDocInfo column4 = new PessoasDocInfo();
            var columnName4 = column4.ColumnNames();
            Origem = new PessoasDoc().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.OrgaoEmissor_Doc
                     , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.CodNacao_Doc
                     , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.UF_Doc
                     , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.DataEmissao_Doc
                     , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.DataValidade_Doc
                     , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.ZonaEleit_Doc
                     , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Secao_Doc
                    , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.TipoEntClasse_Doc
                    , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.SeqConselho_Doc
                    , new LayoutFiscal(LayoutFiscal.DIRF, Classificacao.Funcionario)));

            // The shared set for DIRF is tagged Funcionario, matching the classification on all
            // twenty-five DIRF entries.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.DIRF, Classificacao.Funcionario);
        }

        #endregion DIRF

        #region CAGED

        /// <summary>
        /// Appends the CAGED entries, each tagged Funcionario. In order: three Pessoas columns, the
        /// thirteen address columns, Ram_tel, four PesFis columns and the seven PesFisDeficiencia
        /// columns, then the shared set. That makes 3 + 13 + 1 + 4 + 7 + 7 = 35 entries. Email_pes
        /// is not mapped for this layout.
        /// </summary>
        public static void ConfigurarCAGED(this List<MapaLayoutFiscal> layoutFiscal) {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            // This is the standard thirteen-column address block, here under CAGED and
            // Funcionario.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));


            // Only Ram_tel is added here. Fone_tel and Ddd_tel reach CAGED through
            // ConfigurarCampoObrigatorio at the end of the method, so the layout still gets all
            // three phone columns.
            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));



            // CAGED maps four PesFis columns: Sexo_pf, CodGrau_pf, CodRaca_pf and
            // CodNacaoOrigem_pf. Nacion_pf, which RAIS, DIRF, eSocial and ECF include, is not
            // among them.
            PesFisInfo column3 = new PesFisInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesFis().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Sexo_pf
                        , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodGrau_pf
                      , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodRaca_pf
                      , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));


            // CodNacaoOrigem_pf is mapped in five layout methods: RAIS, DIMOB, CAGED, SEFIP and
            // eSocial.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodNacaoOrigem_pf
                      , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));


            // These are the same seven PesFisDeficiencia columns as in RAIS, tagged under CAGED.
            PesFisDeficienciaInfo column4 = new PesFisDeficienciaInfo();
            var columnName4 = column4.ColumnNames();
            Origem = new PesFisDeficiencia().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Fisica_PesDef
                     , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Auditiva_PesDef
                     , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Visual_PesDef
                     , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Mental_PesDef
                     , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Intelectual_PesDef
                    , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Reabilitado_PesDef
                   , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Observacao_PesDef
                  , new LayoutFiscal(LayoutFiscal.CAGED, Classificacao.Funcionario)));

            // Closes CAGED with the shared seven columns under Funcionario.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.CAGED, Classificacao.Funcionario);
        }

        #endregion CAGED

        #region SEFIP

        /// <summary>
        /// Appends the SEFIP entries, each tagged Funcionario. In order: five Pessoas columns, the
        /// thirteen address columns, Ram_tel, four PesFis columns and nine PessoasDoc columns, then
        /// the shared set, for 5 + 13 + 1 + 4 + 9 + 7 = 39 entries. SEFIP is the only Funcionario
        /// layout that maps EndWWW_pes.
        /// </summary>
        public static void ConfigurarSEFIP(this List<MapaLayoutFiscal> layoutFiscal) {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            // EndWWW_pes is mapped in two layout methods only, SEFIP and Boleto. In Boleto its
            // classification set differs from the Pessoas columns around it.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.EndWWW_pes
                         , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.CEI_Pes
                      , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            // This is the standard thirteen-column address block for SEFIP.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));


            // As in most layouts, only Ram_tel is listed here, and the other two phone columns
            // come from the shared set.
            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            PesFisInfo column3 = new PesFisInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesFis().QuerySource;

            // Doc_pf, Tdoc_pf and Dtdoc_pf are added as a trio in three layout methods: SEFIP,
            // eSocial and ECF. Each method adds them in this order, Doc_pf first.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Doc_pf
                        , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Tdoc_pf
                         , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Dtdoc_pf
                 , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            // After the document trio, SEFIP also maps CodNacaoOrigem_pf from the same PesFis
            // source, so all four entries share the Origem set just above.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodNacaoOrigem_pf
                 , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));


            // These are the same nine PessoasDoc columns as DIRF, here tagged for SEFIP.
            // Registro_Doc is again left to the shared set.
            PessoasDocInfo column4 = new PessoasDocInfo();
            var columnName4 = column4.ColumnNames();
            Origem = new PessoasDoc().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.OrgaoEmissor_Doc
                     , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.CodNacao_Doc
                     , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.UF_Doc
                     , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.DataEmissao_Doc
                     , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.DataValidade_Doc
                     , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.ZonaEleit_Doc
                     , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Secao_Doc
                    , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.TipoEntClasse_Doc
                    , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.SeqConselho_Doc
                    , new LayoutFiscal(LayoutFiscal.SEFIP, Classificacao.Funcionario)));


            // Closes SEFIP with the shared seven columns under Funcionario.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.SEFIP, Classificacao.Funcionario);
        }

        #endregion SEFIP

        #region eSocial

        /// <summary>
        /// Appends the eSocial entries, each tagged Funcionario; at 77 entries this is the largest
        /// layout method in the class. In order: six Pessoas columns, thirteen address columns,
        /// Ram_tel, twenty-one PesFis columns, nine PessoasDoc columns, eleven PessoasRNE columns,
        /// seven PesFisDeficiencia columns and two Dependente columns, then the shared set. That is
        /// 6 + 13 + 1 + 21 + 9 + 11 + 7 + 2 + 7 = 77. eSocial is the only method that touches
        /// PessoasRNE or Dependente.
        /// </summary>
        public static void ConfigurareSocial(this List<MapaLayoutFiscal> layoutFiscal) {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            // Tratamento_pes is mapped only for eSocial; no other layout method adds it.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Tratamento_pes
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                         , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));


            // This is the standard thirteen-column address block for eSocial.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            // Only Ram_tel is listed here; Fone_tel and Ddd_tel come from
            // ConfigurarCampoObrigatorio.
            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            // The PesFis source is set once and covers all twenty-one PesFis Adds that follow,
            // Lotacao_pf through CodMunicNasc_pf. No other table block sits between them.
            PesFisInfo column3 = new PesFisInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesFis().QuerySource;

            // Lotacao_pf, Cargo_pf, Dtadm_pf, Estciv_pf, Pai_pf, Dtpai_pf, Mae_pf, Dtmae_pf and
            // NumPro_pf are mapped in eSocial only. Removing one here untags it from every layout.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Lotacao_pf
                          , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Cargo_pf
                 , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Dtadm_pf
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Estciv_pf
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            // These are the same Doc_pf, Tdoc_pf, Dtdoc_pf trio as in SEFIP and ECF, placed here
            // after the employment columns.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Doc_pf
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Tdoc_pf
                         , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Dtdoc_pf
                 , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));


            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Sexo_pf
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Nacion_pf
                         , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Pai_pf
                        , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Dtpai_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Mae_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Dtmae_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodNacao_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodGrau_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodRaca_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.UfNasc_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CidadeNat_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.NumPro_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodNacaoOrigem_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodMunicNasc_pf
                      , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));


            // These are the nine PessoasDoc columns, as in DIRF and SEFIP, now under eSocial.
            PessoasDocInfo column4 = new PessoasDocInfo();
            var columnName4 = column4.ColumnNames();
            Origem = new PessoasDoc().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.OrgaoEmissor_Doc
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.CodNacao_Doc
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.UF_Doc
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.DataEmissao_Doc
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.DataValidade_Doc
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.ZonaEleit_Doc
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Secao_Doc
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.TipoEntClasse_Doc
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.SeqConselho_Doc
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));


            // The PessoasRNE block holds eleven columns, RegEstrangeiro_Rne through NumCid_Rne.
            // This table is reached from no other method in the class, so these columns carry the
            // eSocial tag only.
            PessoasRNEInfo column5 = new PessoasRNEInfo();
            var columnName5 = column5.ColumnNames();
            Origem = new PessoasRNE().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.RegEstrangeiro_Rne
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.OrgaoEmissor_Rne
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.DataExpedicao_Rne
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.DataChegadaEstrangeiro_Rne
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.DataNaturEstrangeiro_Rne
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.PortariaNaturalizacao_Rne
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.CasadoBrasileiro_Rne
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.FilhoBrasileiro_Rne
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.CondIngImigrante_Rne
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.NacaoOrigem_Rne
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName5.NumCid_Rne
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            // These are the seven PesFisDeficiencia columns, the third copy of this list after
            // RAIS and CAGED.
            PesFisDeficienciaInfo column6 = new PesFisDeficienciaInfo();
            var columnName6 = column6.ColumnNames();
            Origem = new PesFisDeficiencia().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName6.Fisica_PesDef
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName6.Auditiva_PesDef
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName6.Visual_PesDef
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName6.Mental_PesDef
                     , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName6.Intelectual_PesDef
                    , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName6.Reabilitado_PesDef
                   , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName6.Observacao_PesDef
                  , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            // The two Dependente columns, DepIrrf_Dep and DepSalFam_Dep, are the last
            // layout-specific entries for eSocial. The shared set is appended after them.
            DependenteInfo column7 = new DependenteInfo();
            var columnName7 = column7.ColumnNames();
            Origem = new Dependente().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName7.DepIrrf_Dep
                 , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName7.DepSalFam_Dep
                 , new LayoutFiscal(LayoutFiscal.eSocial, Classificacao.Funcionario)));

            // Closes eSocial with the shared seven columns under Funcionario.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.eSocial, Classificacao.Funcionario);
        }

        #endregion eSocial

        #region Reinf

        /// <summary>
        /// Appends the REINF entries, each tagged Funcionario. In order: Nome_pes, Cpf_pes and
        /// Email_pes, the thirteen address columns and Ram_tel, then the shared set, for 3 + 13 + 1
        /// + 7 = 24 entries. REINF maps no PesFis columns of its own; Naturalid_pf arrives only
        /// from the shared set.
        /// </summary>
        public static void ConfigurarREINF(this List<MapaLayoutFiscal> layoutFiscal) {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            // This is the standard thirteen-column address block for REINF.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            // This is the phone extension column only; the number and area-code columns come from
            // the shared set.
            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.REINF, Classificacao.Funcionario)));

            // Closes REINF with the shared seven columns under Funcionario.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.REINF, Classificacao.Funcionario);
        }

        #endregion Reinf

        #region EFD Contribuição

        /// <summary>
        /// Appends the EFD Contribuição entries under the layout constant EFDContribuicoes, each
        /// tagged Cliente. In order: six Pessoas columns, the thirteen address columns, Ram_tel and
        /// six PesJur columns, then the shared set, for 6 + 13 + 1 + 6 + 7 = 33 entries. ECD maps
        /// the same columns but tags them with Cliente and Fornecedor.
        /// </summary>
        public static void ConfigurarEFDContribuicao(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                         , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            // InscrMunic_pes and Inscrest_pes are mapped together in five layout methods: EFD
            // Contribuição, EFD ICMS IPI, NFe, ECF and ECD.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.InscrMunic_pes
                         , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Inscrest_pes
                         , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));


            // This is the standard thirteen-column address block, tagged Cliente under
            // EFDContribuicoes.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));


            // Only Ram_tel is listed here for this layout.
            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            // The PesJur block holds six columns, Contato_pj through ANS_pj. Four layout methods
            // use it, EFD Contribuição, EFD ICMS IPI, NFe and ECD, each with the same six columns
            // in the same order.
            PesJurInfo column3 = new PesJurInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesJur().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Contato_pj
                       , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Contato2_pj
                       , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.InsSuframa_pj
                       , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Natureza_pj
                       , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.OptanteSimples_pj
                       , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.ANS_pj
                     , new LayoutFiscal(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente)));
            

            // Closes the layout with the shared set under EFDContribuicoes and Cliente.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.EFDContribuicoes, Classificacao.Cliente);
        }

        #endregion EFD Contribuição

        #region EFD ICMS IPI

        /// <summary>
        /// Appends the EFD ICMS IPI entries under the constant EfdICmsIpi, each tagged Cliente. The
        /// columns match EFD Contribuição plus CodGrau_pf from PesFis, for 6 + 13 + 1 + 1 + 6 + 7 =
        /// 34 entries. NFe maps exactly these columns but with Cliente and Fornecedor.
        /// </summary>
        public static void ConfigurarEFD_ICMS_IPI(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                         , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.InscrMunic_pes
                         , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Inscrest_pes
                         , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));


            // This is the standard thirteen-column address block for EfdICmsIpi.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));


            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            // CodGrau_pf is the single PesFis column here. It sits between the phone and PesJur
            // blocks, so Origem must be set to PesFis before it and then to PesJur after it.
            PesFisInfo column3 = new PesFisInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesFis().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodGrau_pf
                      , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            // These are the same six PesJur columns as EFD Contribuição, now tagged for
            // EfdICmsIpi.
            PesJurInfo column4 = new PesJurInfo();
            var columnName4 = column4.ColumnNames();
            Origem = new PesJur().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Contato_pj
                       , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Contato2_pj
                       , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.InsSuframa_pj
                       , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Natureza_pj
                       , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.OptanteSimples_pj
                       , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.ANS_pj
                     , new LayoutFiscal(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente)));


            // Closes the layout with the shared set under EfdICmsIpi and Cliente.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.EfdICmsIpi, Classificacao.Cliente);
        }

        #endregion EFD ICMS IPI

        #region NFe

        /// <summary>
        /// Appends the NFe entries, each tagged with both Cliente and Fornecedor. The columns match
        /// EFD ICMS IPI: six Pessoas columns, thirteen address columns, Ram_tel, CodGrau_pf and six
        /// PesJur columns, then the shared set, for 34 entries.
        /// </summary>
        public static void ConfigurarNFe(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            // Both classifications are passed to each LayoutFiscal, so one entry covers Cliente
            // and Fornecedor together instead of two entries per column. The shared set at the end
            // receives the same pair.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                         , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.InscrMunic_pes
                         , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Inscrest_pes
                         , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));


            // This is the standard thirteen-column address block, carrying Cliente and Fornecedor.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));


            // Only Ram_tel is listed here for NFe.
            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            PesFisInfo column3 = new PesFisInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesFis().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodGrau_pf
                      , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            // These are the six PesJur columns, now carrying Cliente and Fornecedor.
            PesJurInfo column4 = new PesJurInfo();
            var columnName4 = column4.ColumnNames();
            Origem = new PesJur().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Contato_pj
                       , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Contato2_pj
                       , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.InsSuframa_pj
                       , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.Natureza_pj
                       , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.OptanteSimples_pj
                       , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.ANS_pj
                     , new LayoutFiscal(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor)));


            // Closes NFe with the shared seven columns under the same Cliente and Fornecedor pair.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.NFe, Classificacao.Cliente, Classificacao.Fornecedor);
        }

        #endregion NFe

        #region Boleto

        /// <summary>
        /// Appends the Boleto entries. In order: five Pessoas columns, the thirteen address columns
        /// and NomeAg_pcb, then the shared set, then sixteen Prospect entries from
        /// ConfigurarCampoProspect. That makes 5 + 13 + 1 + 7 + 16 = 42 entries. Boleto has no
        /// PesTel block, so Ram_tel is not mapped for it. It is the only layout that calls
        /// ConfigurarCampoProspect.
        /// </summary>
        public static void ConfigurarBoleto(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));


            // EndWWW_pes is the one Boleto entry tagged with Cliente alone. The other Pessoas
            // columns here carry Cliente and Fornecedor, so this column is not tagged for
            // Fornecedor under Boleto.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.EndWWW_pes
                         , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                         , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));


            // This is the standard thirteen-column address block for Boleto, with Cliente and
            // Fornecedor.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));



            // NomeAg_pcb is the only bank column Boleto lists itself. Banco_pcb, Agencia_pcb and
            // Conta_pcb come from ConfigurarCampoObrigatorio, so the layout gets all four bank
            // columns.
            PesBancoInfo column2 = new PesBancoInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesBanco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.NomeAg_pcb
                       , new LayoutFiscal(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor)));

            // Appends the shared set under Boleto with Cliente and Fornecedor before the Prospect
            // entries, so person-side entries come before prospect-side ones in the list.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.Boleto, Classificacao.Cliente, Classificacao.Fornecedor);
            // Adds the Prospect tables for Boleto. Those entries are tagged Cliente only, whatever
            // pair the person-side entries above carry, because ConfigurarCampoProspect fixes the
            // classification itself.
            layoutFiscal.ConfigurarCampoProspect(LayoutFiscal.Boleto);
        }

        #endregion Boleto

        #region SPC

        /// <summary>
        /// Appends the SPC entries, each tagged Cliente. In order: four Pessoas columns and the
        /// thirteen address columns, then the shared set, for 4 + 13 + 7 = 24 entries. SPC has no
        /// PesTel block, so Ram_tel is not mapped, while Fone_tel and Ddd_tel still come from the
        /// shared set.
        /// </summary>
        public static  void ConfigurarSPC(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                         , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));


            // This is the standard thirteen-column address block for SPC.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.SPC, Classificacao.Cliente)));

            // Closes SPC with the shared seven columns under Cliente.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.SPC, Classificacao.Cliente);
        }

        #endregion SPC

        #region Cobrança

        /// <summary>
        /// Appends the Cobranca entries, each tagged Cliente and Fornecedor. In order: four Pessoas
        /// columns, the thirteen address columns, Ram_tel and NomeAg_pcb, then the shared set, for
        /// 4 + 13 + 1 + 1 + 7 = 26 entries. Unlike Boleto, it maps Ram_tel and calls no prospect
        /// method.
        /// </summary>
        public static void ConfigurarCobranca(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                         , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));


            // This is the standard thirteen-column address block for Cobranca.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));


            // Only Ram_tel is listed here; the shared set supplies the other phone columns.
            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));


            // NomeAg_pcb is listed here; Banco_pcb, Agencia_pcb and Conta_pcb are left to the
            // shared set.
            PesBancoInfo column3 = new PesBancoInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesBanco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.NomeAg_pcb
                       , new LayoutFiscal(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor)));

            // Closes Cobranca with the shared seven columns under Cliente and Fornecedor.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.Cobranca, Classificacao.Cliente, Classificacao.Fornecedor);
        }

        #endregion Cobrança

        #region Contrato

        /// <summary>
        /// Appends the Contrato entries with classification sets that change within the method.
        /// Nome_pes, Cpf_pes and Email_pes carry Cliente, Fornecedor and Funcionario. Dtnasc_pes
        /// carries Cliente and Funcionario. The address columns and the shared set carry Cliente
        /// and Fornecedor. There are 4 + 13 + 7 = 24 entries and no phone or bank block of its own.
        /// </summary>
        public static void ConfigurarContrato(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            // Three classifications are passed here, so this entry applies to Cliente, Fornecedor
            // and Funcionario under Contrato.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor, Classificacao.Funcionario)));

            // Dtnasc_pes leaves out Fornecedor. Each entry's classifications are exactly those
            // listed in its own LayoutFiscal, with nothing inherited from neighbouring entries.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Funcionario)));



            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            // From here on Funcionario is dropped. Under Contrato, no address, bank, document or
            // phone column is tagged Funcionario, because the shared set below is also called with
            // Cliente and Fornecedor only.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor)));

            

            // Called with Cliente and Fornecedor, so the shared seven columns for Contrato are not
            // tagged Funcionario, unlike the Pessoas columns at the top of the method.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.Contrato, Classificacao.Cliente, Classificacao.Fornecedor);
        }

        #endregion Contrato

        #region Pagamento

        /// <summary>
        /// Appends the Pagamento entries. In order: Nome_pes, Cpf_pes, Email_pes, Dtnasc_pes and
        /// NomeAg_pcb, then the shared set, for 4 + 1 + 7 = 12 entries. Pagamento has no address or
        /// phone block of its own. Every entry carries all three classifications except Dtnasc_pes,
        /// which has Cliente and Funcionario.
        /// </summary>
        public static void ConfigurarPagamento(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.Pagamento, Classificacao.Cliente, Classificacao.Fornecedor, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.Pagamento, Classificacao.Cliente, Classificacao.Fornecedor, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.Pagamento, Classificacao.Cliente, Classificacao.Fornecedor, Classificacao.Funcionario)));

            // As in Contrato, Dtnasc_pes is the one entry without Fornecedor.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.Pagamento, Classificacao.Cliente, Classificacao.Funcionario)));


            // The bank block for Pagamento holds NomeAg_pcb with all three classifications. The
            // other bank columns come from the shared set with the same three.
            PesBancoInfo column2 = new PesBancoInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesBanco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.NomeAg_pcb
                       , new LayoutFiscal(LayoutFiscal.Pagamento, Classificacao.Cliente, Classificacao.Fornecedor, Classificacao.Funcionario)));

            // The shared set here receives all three classifications. This is the only layout
            // method that passes Funcionario together with Cliente and Fornecedor to
            // ConfigurarCampoObrigatorio.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.Pagamento, Classificacao.Cliente, Classificacao.Fornecedor, Classificacao.Funcionario);
        }

        #endregion Pagamento

        #region NIS

        /// <summary>
        /// Appends the NIS entries, each tagged Funcionario. In order: six Pessoas columns,
        /// including CEI_Pes and NomeFant_Pes, and the thirteen address columns, then the shared
        /// set, for 6 + 13 + 7 = 26 entries. NIS lists no phone, PesFis or document columns itself.
        /// </summary>
        public static void ConfigurarNIS(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                        , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                         , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            // This is the third and last layout method that maps CEI_Pes, after RAIS and SEFIP.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.CEI_Pes
                      , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            // This is the standard thirteen-column address block for NIS.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.NIS, Classificacao.Funcionario)));

            // Closes NIS with the shared seven columns under Funcionario.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.NIS, Classificacao.Funcionario);
        }

        #endregion NIS

        #region Beneficio

        /// <summary>
        /// Appends the Beneficio entries, each tagged Funcionario: Nome_pes, Cpf_pes, Dtnasc_pes
        /// and the thirteen address columns, then the shared set, for 3 + 13 + 7 = 23 entries.
        /// </summary>
        public static void ConfigurarBeneficio(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));


            // This is the standard thirteen-column address block for Beneficio.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.Beneficio, Classificacao.Funcionario)));

            // Closes Beneficio with the shared seven columns under Funcionario.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.Beneficio, Classificacao.Funcionario);
        }

        #endregion Beneficio

        #region GRRF

        /// <summary>
        /// Appends the GRRF entries, each tagged Funcionario: Nome_pes, Cpf_pes, Dtnasc_pes and
        /// NomeAg_pcb, then the shared set, for 3 + 1 + 7 = 11 entries. GRRF has no address block.
        /// </summary>
        public static void ConfigurarGRRF(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.GRRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.GRRF, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                        , new LayoutFiscal(LayoutFiscal.GRRF, Classificacao.Funcionario)));


            // NomeAg_pcb joins the three bank columns from the shared set, so GRRF gets all four
            // bank columns.
            PesBancoInfo column1 = new PesBancoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesBanco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeAg_pcb
                       , new LayoutFiscal(LayoutFiscal.GRRF, Classificacao.Funcionario)));

            // Closes GRRF with the shared seven columns under Funcionario.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.GRRF, Classificacao.Funcionario);
        }

        #endregion GRRF

        #region Qualificação

        /// <summary>
        /// Appends the Qualificacao entries, each tagged Funcionario: Nome_pes, Cpf_pes and
        /// Dtnasc_pes, then the shared set, for 3 + 7 = 10 entries, the fewest of any layout method
        /// here.
        /// </summary>
        public static void ConfigurarQualificacao(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.Qualificacao, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.Qualificacao, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                        , new LayoutFiscal(LayoutFiscal.Qualificacao, Classificacao.Funcionario)));

            // The shared set supplies seven of the ten Qualificacao entries, including all bank,
            // document and phone columns for this layout.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.Qualificacao, Classificacao.Funcionario);
        }

        #endregion Qualificação

        #region ECF

        /// <summary>
        /// Appends the ECF entries, each tagged Cliente and Fornecedor. In order: five Pessoas
        /// columns, the thirteen address columns, Ram_tel, four PesFis columns and seven PessoasDoc
        /// columns, then the shared set. That makes 5 + 13 + 1 + 4 + 7 + 7 = 37 entries. ECF has no
        /// PesJur block and does not map NomeFant_Pes.
        /// </summary>
        public static void ConfigurarECF(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.InscrMunic_pes
                         , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));


            
            // Inscrest_pes still uses the Pessoas source set at the start of the method; no
            // reassignment comes between it and InscrMunic_pes.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Inscrest_pes
                         , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));


            // This is the standard thirteen-column address block for ECF.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));


            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            // ECF maps four PesFis columns, the Doc_pf, Tdoc_pf, Dtdoc_pf trio plus Nacion_pf,
            // under Cliente and Fornecedor.
            PesFisInfo column3 = new PesFisInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesFis().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Doc_pf
                        , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Tdoc_pf
                         , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Dtdoc_pf
                 , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Nacion_pf
                 , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            // ECF lists seven PessoasDoc columns, leaving out ZonaEleit_Doc and Secao_Doc, which
            // DIRF, SEFIP and eSocial include.
            PessoasDocInfo column4 = new PessoasDocInfo();
            var columnName4 = column4.ColumnNames();
            Origem = new PessoasDoc().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.OrgaoEmissor_Doc
                     , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.CodNacao_Doc
                     , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.UF_Doc
                     , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.DataEmissao_Doc
                     , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.DataValidade_Doc
                     , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.TipoEntClasse_Doc
                    , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.SeqConselho_Doc
                    , new LayoutFiscal(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor)));

            // Closes ECF with the shared seven columns under Cliente and Fornecedor.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.ECF, Classificacao.Cliente, Classificacao.Fornecedor);
        }

        #endregion ECF

        #region ECD

        /// <summary>
        /// Appends the ECD entries, each tagged Cliente and Fornecedor. In order: six Pessoas
        /// columns, the thirteen address columns, Ram_tel and six PesJur columns, then the shared
        /// set. That makes 6 + 13 + 1 + 6 + 7 = 33 entries, the same columns as EFD Contribuição.
        /// </summary>
        public static void ConfigurarECD(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_pes
                         , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.NomeFant_Pes
                         , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.InscrMunic_pes
                         , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Inscrest_pes
                         , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));


            // This is the standard thirteen-column address block for ECD.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            // These are the six PesJur columns, as in EFD Contribuição, EFD ICMS IPI and NFe.
            PesJurInfo column3 = new PesJurInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesJur().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Contato_pj
                       , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Contato2_pj
                       , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.InsSuframa_pj
                       , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Natureza_pj
                       , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.OptanteSimples_pj
                       , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.ANS_pj
                       , new LayoutFiscal(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor)));



            // Closes ECD with the shared seven columns under Cliente and Fornecedor.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.ECD, Classificacao.Cliente, Classificacao.Fornecedor);
        }

        #endregion ECD

        #region Seguro Desemprego

        /// <summary>
        /// Appends the SeguroDesemprego entries, each tagged Funcionario. In order: three Pessoas
        /// columns, the thirteen address columns, Ram_tel, three PesFis columns and NomeAg_pcb,
        /// then the shared set. That makes 3 + 13 + 1 + 3 + 1 + 7 = 28 entries.
        /// </summary>
        public static void ConfigurarSeguroDesemprego(this List<MapaLayoutFiscal> layoutFiscal)
        {
            PessoasInfo column = new PessoasInfo();
            var columnName = column.ColumnNames();
            var Origem = new Pessoas().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_pes
                            , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Cpf_pes
                            , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Dtnasc_pes
                         , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            // This is the standard thirteen-column address block for SeguroDesemprego.
            PesEnderecoInfo column1 = new PesEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesEndereco().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumCid_pend
                         , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumBrr_pend
                         , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumLogr_pend
                        , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NomeEmp_pend
                        , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));


            PesTelInfo column2 = new PesTelInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PesTel().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Ram_tel
                         , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            // Sexo_pf, CodGrau_pf and CodRaca_pf are the same three PesFis columns CAGED maps,
            // without CodNacaoOrigem_pf.
            PesFisInfo column3 = new PesFisInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesFis().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Sexo_pf
                        , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodGrau_pf
                      , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.CodRaca_pf
                      , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));


            // NomeAg_pcb is added here; the remaining bank columns come from the shared set.
            PesBancoInfo column4 = new PesBancoInfo();
            var columnName4 = column4.ColumnNames();
            Origem = new PesBanco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName4.NomeAg_pcb
                       , new LayoutFiscal(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario)));

            // Closes SeguroDesemprego with the shared seven columns under Funcionario.
            layoutFiscal.ConfigurarCampoObrigatorio(LayoutFiscal.SeguroDesemprego, Classificacao.Funcionario);
        }

        #endregion Seguro Desemprego

        #region Campos Obrigatorio

        /// <summary>
        /// Appends seven entries under the layout and classifications the caller passes: Banco_pcb,
        /// Agencia_pcb and Conta_pcb from PesBanco, Naturalid_pf from PesFis, Registro_Doc from
        /// PessoasDoc, and Fone_tel and Ddd_tel from PesTel. All twenty-two layout methods call it
        /// once, so these columns belong to each of those layouts without being listed in each.
        /// classificacao is a params array handed on as is to every LayoutFiscal. A call with no
        /// classifications passes an empty array, never null.
        /// </summary>
        public static void ConfigurarCampoObrigatorio(this List<MapaLayoutFiscal> layoutFiscal, LayoutFiscal layout, params Classificacao[] classificacao)
        {
            // The bank block uses PesBanco as the source for its three entries. A layout that
            // lists NomeAg_pcb itself ends up with four bank columns in total.
            PesBancoInfo column = new PesBancoInfo();
            var columnName = column.ColumnNames();
            var Origem = new PesBanco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Banco_pcb
                            , new LayoutFiscal(layout, classificacao)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Agencia_pcb
                            , new LayoutFiscal(layout, classificacao)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Conta_pcb
                         , new LayoutFiscal(layout, classificacao)));



            // Origem switches to PesFis for the single Naturalid_pf entry, which is how every
            // layout gets this column without naming it.
            PesFisInfo column1 = new PesFisInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new PesFis().QuerySource;
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Naturalid_pf
                 , new LayoutFiscal(layout, classificacao)));


            // Registro_Doc is the one PessoasDoc column every layout receives. The document lists
            // in DIRF, SEFIP, eSocial and ECF add further PessoasDoc columns beside it.
            PessoasDocInfo column2 = new PessoasDocInfo();
            var columnName2 = column2.ColumnNames();
            Origem = new PessoasDoc().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Registro_Doc
                 , new LayoutFiscal(layout, classificacao)));


            // Fone_tel and Ddd_tel are the last shared entries, so they are the final two items
            // appended for every layout except Boleto.
            PesTelInfo column3 = new PesTelInfo();
            var columnName3 = column3.ColumnNames();
            Origem = new PesTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Fone_tel
                         , new LayoutFiscal(layout, classificacao)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName3.Ddd_tel
                         , new LayoutFiscal(layout, classificacao)));
        }

        /// <summary>
        /// Appends the Prospect-side entries for the given layout, each tagged
        /// Classificacao.Cliente whatever classifications the caller uses elsewhere. In order: four
        /// Prospect columns, nine ProspectEndereco columns, then three from
        /// ConfigurarObrigatorioProspect, for 16 entries in all. It takes the layout as a
        /// parameter, and within this class only ConfigurarBoleto calls it.
        /// </summary>
        public static void ConfigurarCampoProspect(this List<MapaLayoutFiscal> layoutFiscal, LayoutFiscal layout)
        {
            // The Prospect column names come from ProspectInfo and are paired with the Prospect
            // source. Person tables are not involved at any point in this method.
            ProspectInfo column = new ProspectInfo();
            var columnName = column.ColumnNames();
            var Origem = new Prospect().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Nome_ppt
                            , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.CPF_ppt
                            , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.DataNasc_ppt
                         , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Email_ppt
                        , new LayoutFiscal(layout, Classificacao.Cliente)));


            // The prospect address block stops at Proprio_pend. NumCid_pend, NumBrr_pend,
            // NumLogr_pend and NomeEmp_pend from the person address block are not mapped here.
            // These members come from ProspectEnderecoInfo and are paired with the
            // ProspectEndereco source, even though their names match those of PesEnderecoInfo.
            ProspectEnderecoInfo column1 = new ProspectEnderecoInfo();
            var columnName1 = column1.ColumnNames();
            Origem = new ProspectEndereco().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Endereco_pend
                  , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Bairro_pend
                   , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Cidade_pend
                             , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.UF_pend
                             , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.CEP_pend
                          , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.NumEnd_pend
                          , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ComplEndereco_pend
                         , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.ReferEnd_pend
                        , new LayoutFiscal(layout, Classificacao.Cliente)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName1.Proprio_pend
                        , new LayoutFiscal(layout, Classificacao.Cliente)));

            // Passes Cliente explicitly to match the fixed Cliente tag on the thirteen entries
            // above. This method has no classification parameter to forward.
            layoutFiscal.ConfigurarObrigatorioProspect(layout, Classificacao.Cliente);
        }

        /// <summary>
        /// The prospect-side counterpart of ConfigurarCampoObrigatorio appends three entries under
        /// the given layout and classifications: Registro_ppd from ProspectDoc, then Fone_ptl and
        /// DDD_ptl from ProspectTel. It has no bank or naturality columns, unlike the person-side
        /// set of seven.
        /// </summary>
        public static void ConfigurarObrigatorioProspect(this List<MapaLayoutFiscal> layoutFiscal, LayoutFiscal layout, params Classificacao[] classificacao)
        {
            ProspectDocInfo column = new ProspectDocInfo();
            var columnName = column.ColumnNames();
            var Origem = new ProspectDoc().QuerySource;

            // Registro_ppd mirrors Registro_Doc on the person side as the one document column
            // mapped for prospects.
            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName.Registro_ppd
                            , new LayoutFiscal(layout, classificacao)));


            ProspectTelInfo column2 = new ProspectTelInfo();
            var columnName2 = column2.ColumnNames();
            // Origem is reassigned to ProspectTel so the two phone entries are paired with that
            // table rather than ProspectDoc.
            Origem = new ProspectTel().QuerySource;

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.Fone_ptl
                         , new LayoutFiscal(layout, classificacao)));

            layoutFiscal.Add(new MapaLayoutFiscal(Origem, columnName2.DDD_ptl
                         , new LayoutFiscal(layout, classificacao)));
        }

        #endregion Campos Obrigatorio

    }

}
