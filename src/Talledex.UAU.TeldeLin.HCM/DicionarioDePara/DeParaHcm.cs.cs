/*
 * Extension methods that fill a DeHcmParaUau with column mappings for the UAU tables Pessoas,
 * Dependente, PesTel, PesFis, PesBanco, PessoaChavePix, PesEndereco, PendenciaFinanceiraHCM,
 * PendenciaFinanceiraHCMRateio and LancFiscal. Each Configure method fixes one table name string
 * and calls Map once per column. The source for each column is either a property of an info object
 * built inside the method or a string literal. Most sections come in employee and dependent pairs,
 * built on PessoaFuncHcmInfo and PessoaDepHcmInfo, which differ in the columns and sources they
 * list. The phone and bank methods pass their existente argument as campoChave on selected
 * columns, and one extra string extension parses day-first date text into a DateTime.
 */
using Talledex.UAU.Dal.Contracts;
using System;

namespace Talledex.UAU.TeldeLin.HCM.DicionarioDePara
{
    /// <summary>
    /// Configurações dos DE-PARA da integração HCM
    /// </summary>
    public static class ConfiguracaoDeParaHcm
    {
        #region PESSOAS

        /// <summary>
        /// Configura os dados pessoais
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigureDadosPessoais(this DeHcmParaUau hcmParaUau)
        {
            // The info object is created on every call and is read only for its property values,
            // which become the HCM side of the Map calls below. Nothing else in the method touches
            // it.
            var hcmCampos = new PessoaFuncHcmInfo(true);
            string pessoa = "Pessoas";

            // Of the Pessoas columns, only Nome_pes, Cpf_pes, Dtnasc_pes, Email_pes and
            // NomeFant_Pes take an HCM info property. Every column from Cod_pes down takes a
            // string literal instead.
            hcmParaUau.Map(pessoa, "Nome_pes", hcmCampos.Nome);
            hcmParaUau.Map(pessoa, "Cpf_pes", hcmCampos.Cpf);
            // Date columns pass tipoValor "DATE" and audit timestamps pass "DATETIME". Changing
            // the tag changes how DeHcmParaUau formats the value for the column.
            hcmParaUau.Map(pessoa, "Dtnasc_pes", hcmCampos.DataNascimento, tipoValor: "DATE");
            hcmParaUau.Map(pessoa, "Email_pes", hcmCampos.EmailParticular);
            hcmParaUau.Map(pessoa, "NomeFant_Pes", hcmCampos.Apelido);
            // From here on the source literal repeats the column's own name. In the dependent
            // version several of these columns take different literals, so compare the two lists
            // before editing either.
            hcmParaUau.Map(pessoa, "Cod_pes", "Cod_pes");
            hcmParaUau.Map(pessoa, "Tipo_pes", "Tipo_pes");
            // Both audit timestamps carry the DATETIME tag although their source is a literal, so
            // the tag goes with the column and not with the kind of source.
            hcmParaUau.Map(pessoa, "Dtcad_pes", "Dtcad_pes", tipoValor: "DATETIME");
            hcmParaUau.Map(pessoa, "DataAlt_pes", "DataAlt_pes", tipoValor: "DATETIME");
            hcmParaUau.Map(pessoa, "IntExt_pes", "IntExt_pes");
            hcmParaUau.Map(pessoa, "UsrCad_pes", "UsrCad_pes");
            hcmParaUau.Map(pessoa, "UsrAlt_pes", "UsrAlt_pes");
            hcmParaUau.Map(pessoa, "Status_pes", "Status_pes");
            hcmParaUau.Map(pessoa, "AtInat_pes", "AtInat_pes");
            hcmParaUau.Map(pessoa, "CadastradoPrefeituraGyn_pes", "CadastradoPrefeituraGyn_pes");
            hcmParaUau.Map(pessoa, "HabilitadoRiscoSacado_pes", "HabilitadoRiscoSacado_pes");
        }

        /// <summary>
        /// Configura os dados pessoais
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigureDadosPessoaisDep(this DeHcmParaUau hcmParaUau)
        {
            // Dependents map the same Pessoas table from PessoaDepHcmInfo. Email_pes is not mapped
            // here, while it is in ConfigureDadosPessoais.
            var hcmCampos = new PessoaDepHcmInfo(true);
            string pessoa = "Pessoas";

            hcmParaUau.Map(pessoa, "Nome_pes", hcmCampos.Nome);
            hcmParaUau.Map(pessoa, "Cpf_pes", hcmCampos.Cpf);
            hcmParaUau.Map(pessoa, "Dtnasc_pes", hcmCampos.DataNascimento, tipoValor: "DATE");
            // NomeFant_Pes reuses hcmCampos.Nome, the same source as Nome_pes, where the employee
            // version reads Apelido.
            hcmParaUau.Map(pessoa, "NomeFant_Pes", hcmCampos.Nome);
            hcmParaUau.Map(pessoa, "Cod_pes", "Cod_pes");
            hcmParaUau.Map(pessoa, "Tipo_pes", "Tipo_pes");
            // Both timestamp columns take the literal DataAtual, and both user columns below take
            // UsrINTEGRACAO. The employee version maps each of these to a literal equal to its own
            // column name.
            hcmParaUau.Map(pessoa, "Dtcad_pes", "DataAtual", tipoValor: "DATETIME");
            hcmParaUau.Map(pessoa, "DataAlt_pes", "DataAtual", tipoValor: "DATETIME");
            hcmParaUau.Map(pessoa, "IntExt_pes", "IntExt_pes");
            hcmParaUau.Map(pessoa, "UsrCad_pes", "UsrINTEGRACAO");
            hcmParaUau.Map(pessoa, "UsrAlt_pes", "UsrINTEGRACAO");
            hcmParaUau.Map(pessoa, "Status_pes", "Status_pes");
            hcmParaUau.Map(pessoa, "AtInat_pes", "AtInat_pes");
            hcmParaUau.Map(pessoa, "CadastradoPrefeituraGyn_pes", "CadastradoPrefeituraGyn_pes");
            hcmParaUau.Map(pessoa, "HabilitadoRiscoSacado_pes", "HabilitadoRiscoSacado_pes");
        }

        /// <summary>
        /// Configura a tabela dependente
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigureDependencia(this DeHcmParaUau hcmParaUau)
        {
            // Dependente takes four of its columns from the dependent info object, all of them
            // birth-certificate fields. Each other column takes a literal.
            var hcmCampos = new PessoaDepHcmInfo(true);
            string dependente = "Dependente";

            // CodDepCad_Dep uses the Cod_pes literal. The same literal is the source of Pes_tel,
            // Cod_pf, Pes_pcb, CodPes_pespix and CodPes_pend, so all these person-key columns
            // share one source.
            hcmParaUau.Map(dependente, "CodDepCad_Dep", "Cod_pes");
            hcmParaUau.Map(dependente, "CodFunc_Dep", "CodFunc_Dep");
            hcmParaUau.Map(dependente, "NumGPar_Dep", "NumGPar_Dep");
            hcmParaUau.Map(dependente, "UsrAlt_Dep", "UsrINTEGRACAO");
            hcmParaUau.Map(dependente, "Situacao_Dep", "Situacao_Dep");
            hcmParaUau.Map(dependente, "Invalido_Dep", "Invalido_Dep");
            hcmParaUau.Map(dependente, "PensaoAlim_Dep", "PensaoAlim_Dep");
            hcmParaUau.Map(dependente, "CartorioNasc_Dep", hcmCampos.NomeCartorio);
            hcmParaUau.Map(dependente, "LivroNasc_Dep", hcmCampos.LivroCertidao);
            hcmParaUau.Map(dependente, "FolhaNasc_Dep", hcmCampos.NumFolha);
            hcmParaUau.Map(dependente, "TermoNasc_Dep", hcmCampos.NumRegistro);
            // Start and change dates both take DataAtual with the DATETIME tag, the same pairing
            // used for the dependent's Pessoas audit columns.
            hcmParaUau.Map(dependente, "DataInicio_Dep", "DataAtual", tipoValor: "DATETIME");
            hcmParaUau.Map(dependente, "DataAlt_Dep", "DataAtual", tipoValor: "DATETIME");
        }

        #endregion

        #region TELEFONE

        /// <summary>
        /// Configura telefone
        /// </summary>
        /// <param name="hcmParaUau"></param>
        /// <param name="existente"></param>
        public static void ConfigureTelefonePrincipal(this DeHcmParaUau hcmParaUau, bool existente = false)
        {
            // The principal phone and ConfigureTelefone2 both write to PesTel from
            // PessoaFuncHcmInfo. They differ in which set of properties they read
            // (NumeroTelefone/DDDTelefone/RamalTelefone against the ones suffixed 2) and in the
            // Principal_tel literal.
            var hcmCampos = new PessoaFuncHcmInfo(true);
            string telefone = "PesTel";

            hcmParaUau.Map(telefone, "Pes_tel", "Cod_pes");
            // With existente true, the number and the area code are marked campoChave. Together with
            // Pes_tel they locate the PesTel row to update. Changing which columns carry this flag
            // changes how an existing phone is matched.
            hcmParaUau.Map(telefone, "Fone_tel", hcmCampos.NumeroTelefone, campoChave: existente);
            hcmParaUau.Map(telefone, "Ddd_tel", hcmCampos.DDDTelefone, campoChave: existente);
            // Ram_tel is never passed campoChave, so the extension stays a plain value even when
            // existente is true.
            hcmParaUau.Map(telefone, "Ram_tel", hcmCampos.RamalTelefone);
            // Tipo_tel takes a literal equal to its name in every phone method.
            hcmParaUau.Map(telefone, "Tipo_tel", "Tipo_tel");
            // The fifth argument is !existente. A new phone registers Principal_tel under that
            // flag, while an existing one passes false. Only Fone_tel and Ddd_tel are flagged
            // campoChave, so they are the columns used to find the existing row.
            hcmParaUau.Map(telefone, "Principal_tel", "Principal_tel", default, "", !existente);
        }

        /// <summary>
        /// Configura telefone
        /// </summary>
        /// <param name="hcmParaUau"></param>
        /// <param name="existente"></param>
        public static void ConfigureTelefone2(this DeHcmParaUau hcmParaUau, bool existente = false)
        {
            var hcmCampos = new PessoaFuncHcmInfo(true);
            string telefone = "PesTel";

            // This phone shares the Cod_pes person key with the principal phone. Both therefore
            // target the same person's PesTel rows, and only the mapped number and area code tell
            // them apart.
            hcmParaUau.Map(telefone, "Pes_tel", "Cod_pes");
            hcmParaUau.Map(telefone, "Fone_tel", hcmCampos.NumeroTelefone2, campoChave: existente);
            hcmParaUau.Map(telefone, "Ddd_tel", hcmCampos.DDDTelefone2, campoChave: existente);
            hcmParaUau.Map(telefone, "Ram_tel", hcmCampos.RamalTelefone2);
            hcmParaUau.Map(telefone, "Tipo_tel", "Tipo_tel");
            // The Principal_tel source here is the literal Principal_tel1, whereas
            // ConfigureTelefonePrincipal and ConfigureTelefoneDep use Principal_tel.
            hcmParaUau.Map(telefone, "Principal_tel", "Principal_tel1", default, "", !existente);
        }

        /// <summary>
        /// Configura telefone do dependente
        /// </summary>
        /// <param name="hcmParaUau"></param>
        /// <param name="existente"></param>
        public static void ConfigureTelefoneDep(this DeHcmParaUau hcmParaUau, bool existente = false)
        {
            // The dependent phone reads NumeroTelefone and DDDTelefone from PessoaDepHcmInfo and
            // maps no Ram_tel column at all.
            var hcmCampos = new PessoaDepHcmInfo(true);
            string telefone = "PesTel";

            hcmParaUau.Map(telefone, "Pes_tel", "Cod_pes");
            hcmParaUau.Map(telefone, "Fone_tel", hcmCampos.NumeroTelefone, campoChave: existente);
            hcmParaUau.Map(telefone, "Ddd_tel", hcmCampos.DDDTelefone, campoChave: existente);
            hcmParaUau.Map(telefone, "Tipo_tel", "Tipo_tel");
            // The same positional call form as the principal phone passes default, an empty string
            // and !existente after the source.
            hcmParaUau.Map(telefone, "Principal_tel", "Principal_tel", default, "", !existente);
        }

        #endregion

        #region PESSOA FISICA

        /// <summary>
        /// Configura pessoa física
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigurePessoaFisica(this DeHcmParaUau hcmParaUau)
        {
            // PesFis takes only Estciv_pf, UfNasc_pf and Sexo_pf from HCM properties. Each
            // remaining column takes a literal, with Cod_pf taking the shared Cod_pes literal.
            var hcmCampos = new PessoaFuncHcmInfo(true);
            string pessoaFisica = "PesFis";

            hcmParaUau.Map(pessoaFisica, "Cod_pf", "Cod_pes");
            hcmParaUau.Map(pessoaFisica, "Estciv_pf", hcmCampos.EstadoCivil);
            hcmParaUau.Map(pessoaFisica, "UfNasc_pf", hcmCampos.EstadoNascimento);
            // These PesFis columns (nation, city, naturalness, union, correspondence, nationality)
            // use literals equal to their column names.
            hcmParaUau.Map(pessoaFisica, "CodNacao_pf", "CodNacao_pf");
            hcmParaUau.Map(pessoaFisica, "CidadeNat_pf", "CidadeNat_pf");
            hcmParaUau.Map(pessoaFisica, "Naturalid_pf", "Naturalid_pf");
            hcmParaUau.Map(pessoaFisica, "UniaoEstavel_pf", "UniaoEstavel_pf");
            hcmParaUau.Map(pessoaFisica, "Sexo_pf", hcmCampos.Sexo);
            hcmParaUau.Map(pessoaFisica, "Corresp_pf", "Corresp_pf");
            hcmParaUau.Map(pessoaFisica, "Nacion_pf", "Nacion_pf");


        }

        /// <summary>
        /// Configura pessoa física
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigurePessoaFisicaDep(this DeHcmParaUau hcmParaUau)
        {
            // The dependent PesFis list matches the employee one except that Naturalid_pf is not
            // mapped.
            var hcmCampos = new PessoaDepHcmInfo(true);
            string pessoaFisica = "PesFis";

            hcmParaUau.Map(pessoaFisica, "Cod_pf", "Cod_pes");
            hcmParaUau.Map(pessoaFisica, "Estciv_pf", hcmCampos.EstadoCivil);
            hcmParaUau.Map(pessoaFisica, "UfNasc_pf", hcmCampos.EstadoNascimento);
            hcmParaUau.Map(pessoaFisica, "CodNacao_pf", "CodNacao_pf");
            hcmParaUau.Map(pessoaFisica, "CidadeNat_pf", "CidadeNat_pf");
            hcmParaUau.Map(pessoaFisica, "UniaoEstavel_pf", "UniaoEstavel_pf");
            hcmParaUau.Map(pessoaFisica, "Sexo_pf", hcmCampos.Sexo);
            hcmParaUau.Map(pessoaFisica, "Corresp_pf", "Corresp_pf");
            hcmParaUau.Map(pessoaFisica, "Nacion_pf", "Nacion_pf");
        }

        #endregion

        #region BANCO 

        /// <summary>
        /// Configura banco da pessoa
        /// </summary>
        /// <param name="hcmParaUau"></param>
        /// <param name="existente"></param>
        public static void ConfigurePesBanco(this DeHcmParaUau hcmParaUau, bool existente = false)
        {
            // The employee bank mapping reads bank, branch and account type from
            // PessoaFuncHcmInfo. The dependent version reads the same property names from
            // PessoaDepHcmInfo.
            var hcmCampos = new PessoaFuncHcmInfo(true);
            string banco = "PesBanco";

            // Pes_pcb links the account to the person through the shared Cod_pes literal and is
            // never flagged campoChave, even when existente is true.
            hcmParaUau.Map(banco, "Pes_pcb", "Cod_pes");
            // With existente true, the bank, branch and account (Conta_pcb) are marked campoChave
            // and identify the existing PesBanco row. With false, all three are mapped as plain
            // values.
            hcmParaUau.Map(banco, "Banco_pcb", hcmCampos.CodBanco, campoChave: existente);
            hcmParaUau.Map(banco, "Agencia_pcb", hcmCampos.AgenciaBanco, campoChave: existente);
            hcmParaUau.Map(banco, "TipoConta_pcb", hcmCampos.TipoContaBanco);
            hcmParaUau.Map(banco, "TipoConta_pcb", "TIPBAN");
            // Conta_pcb takes part in matching when existente is true, yet its source is the
            // literal Conta_pcb and not a property of hcmCampos.
            hcmParaUau.Map(banco, "Conta_pcb", "Conta_pcb", campoChave: existente);
            // Padrao_pcb and DebitoAutomatico_pcb are plain literal-sourced columns in both bank
            // methods.
            hcmParaUau.Map(banco, "Padrao_pcb", "Padrao_pcb");
            hcmParaUau.Map(banco, "DebitoAutomatico_pcb", "DebitoAutomatico_pcb");
        }

        /// <summary>
        /// Configura banco da pessoa dep
        /// </summary>
        /// <param name="hcmParaUau"></param>
        /// <param name="existente"></param>
        public static void ConfigurePesBancoDep(this DeHcmParaUau hcmParaUau, bool existente = false)
        {
            // Entry for entry this list is the same as ConfigurePesBanco, with only the info type
            // differing. A column change made in one should be made in the other to keep employee
            // and dependent accounts alike.
            var hcmCampos = new PessoaDepHcmInfo(true);
            string banco = "PesBanco";

            hcmParaUau.Map(banco, "Pes_pcb", "Cod_pes");
            hcmParaUau.Map(banco, "Banco_pcb", hcmCampos.CodBanco, campoChave: existente);
            hcmParaUau.Map(banco, "Agencia_pcb", hcmCampos.AgenciaBanco, campoChave: existente);
            hcmParaUau.Map(banco, "TipoConta_pcb", hcmCampos.TipoContaBanco);
            hcmParaUau.Map(banco, "TipoConta_pcb", "TIPBAN");
            hcmParaUau.Map(banco, "Conta_pcb", "Conta_pcb", campoChave: existente);
            hcmParaUau.Map(banco, "Padrao_pcb", "Padrao_pcb");
            hcmParaUau.Map(banco, "DebitoAutomatico_pcb", "DebitoAutomatico_pcb");
        }

        #endregion

        #region CHAVE PIX

        /// <summary>
        /// Configura chave pix da pessoa
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigureChavePix(this DeHcmParaUau hcmParaUau)
        {
            // The Pix mapping reads its key type and key value from the info object. Every other
            // PessoaChavePix column takes a literal.
            var hcmCampos = new PessoaFuncHcmInfo(true);
            string chavePix = "PessoaChavePix";

            hcmParaUau.Map(chavePix, "CodPes_pespix", "Cod_pes");
            // Only the key type is marked campoChave here, and the flag is set even though this
            // method has no existente parameter. Together with CodPes_pespix, one row per person
            // and key type is looked up. A second key of the same type goes to that same row.
            hcmParaUau.Map(chavePix, "TipoChave_pespix", hcmCampos.TipoChavePix, campoChave: true);
            // Chave_pespix is not flagged campoChave, so the key value itself plays no part in
            // matching.
            hcmParaUau.Map(chavePix, "Chave_pespix", hcmCampos.ChavePix);

            //Parâmetros de Audit
            hcmParaUau.Map(chavePix, "DataCad_pespix", "DataCad_pespix", tipoValor: "DATETIME");
            hcmParaUau.Map(chavePix, "UsrCad_pespix", "UsrCad_pespix");

            //Parâmetros de detauClassPessoasPix
            hcmParaUau.Map(chavePix, "Padrao_pespix", "Padrao_pespix");
            // The default and active flags take literals equal to their column names, the same as
            // in the dependent version.
            hcmParaUau.Map(chavePix, "AtInat_pespix", "AtInat_pespix");
        }

        /// <summary>
        /// Configura chave pix da pessoa
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigureChavePixDep(this DeHcmParaUau hcmParaUau)
        {
            // Apart from the info type, this method repeats ConfigureChavePix line for line.
            var hcmCampos = new PessoaDepHcmInfo(true);
            string chavePix = "PessoaChavePix";

            hcmParaUau.Map(chavePix, "CodPes_pespix", "Cod_pes");
            // This is the same campoChave rule on the key type as ConfigureChavePix. Dependents and
            // employees match keys the same way.
            hcmParaUau.Map(chavePix, "TipoChave_pespix", hcmCampos.TipoChavePix, campoChave: true);
            hcmParaUau.Map(chavePix, "Chave_pespix", hcmCampos.ChavePix);

            //Parâmetros de Audit
            hcmParaUau.Map(chavePix, "DataCad_pespix", "DataCad_pespix", tipoValor: "DATETIME");
            hcmParaUau.Map(chavePix, "UsrCad_pespix", "UsrCad_pespix");

            //Parâmetros de detauClassPessoasPix
            hcmParaUau.Map(chavePix, "Padrao_pespix", "Padrao_pespix");
            hcmParaUau.Map(chavePix, "AtInat_pespix", "AtInat_pespix");
        }

        #endregion

        #region ENDEREÇO

        /// <summary>
        /// Configura endereço
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigureEndereco(this DeHcmParaUau hcmParaUau)
        {
            // The employee address reads CEP, street, state code and complement from
            // PessoaFuncHcmInfo. Each other PesEndereco column takes a literal.
            var hcmCampos = new PessoaFuncHcmInfo(true);
            string endereco = "PesEndereco";

            hcmParaUau.Map(endereco, "CodPes_pend", "Cod_pes");
            // Tipo_pend is mapped as a column here and is also the column tested by the AddAnd
            // condition at the end of the method.
            hcmParaUau.Map(endereco, "Tipo_pend", "Tipo_pend");
            hcmParaUau.Map(endereco, "Bairro_pend", "Bairro_pend");
            hcmParaUau.Map(endereco, "NumBrr_pend", "NumBrr_pend");
            hcmParaUau.Map(endereco, "NumLogr_pend", "NumLogr_pend");
            hcmParaUau.Map(endereco, "CEP_pend", hcmCampos.CepEnd);
            hcmParaUau.Map(endereco, "Cidade_pend", "Cidade_pend");
            hcmParaUau.Map(endereco, "NumCid_pend", "NumCid_pend");
            hcmParaUau.Map(endereco, "Endereco_pend", hcmCampos.RuaEnd);
            // NumEnd_pend is the one address column whose literal, ENDNUM, does not repeat its
            // column name.
            hcmParaUau.Map(endereco, "NumEnd_pend", "ENDNUM");
            hcmParaUau.Map(endereco, "UF_pend", hcmCampos.CodEstadoEnd);
            hcmParaUau.Map(endereco, "ComplEndereco_pend", hcmCampos.ComplementoEnd);
            // After the column maps, AddAnd registers a Tipo_pend = 0 condition on PesEndereco,
            // with the 0 passed as a string. The dependent address method registers the same
            // condition.
            hcmParaUau.AddAnd(endereco, "Tipo_pend", "=", "0");
        }

        /// <summary>
        /// Configura endereço
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigureEnderecoDep(this DeHcmParaUau hcmParaUau)
        {
            // The dependent address maps neither NumEnd_pend nor ComplEndereco_pend, and it reads
            // CEP and street from Cep and Rua rather than CepEnd and RuaEnd.
            var hcmCampos = new PessoaDepHcmInfo(true);
            string endereco = "PesEndereco";

            hcmParaUau.Map(endereco, "CodPes_pend", "Cod_pes");
            hcmParaUau.Map(endereco, "Tipo_pend", "Tipo_pend");
            hcmParaUau.Map(endereco, "Bairro_pend", "Bairro_pend");
            hcmParaUau.Map(endereco, "NumLogr_pend", "NumLogr_pend");
            hcmParaUau.Map(endereco, "NumBrr_pend", "NumBrr_pend");
            hcmParaUau.Map(endereco, "Cidade_pend", "Cidade_pend");
            hcmParaUau.Map(endereco, "NumCid_pend", "NumCid_pend");
            hcmParaUau.Map(endereco, "CEP_pend", hcmCampos.Cep);
            hcmParaUau.Map(endereco, "UF_pend", hcmCampos.CodEstadoEnd);
            hcmParaUau.Map(endereco, "Endereco_pend", hcmCampos.Rua);
            // This is the same Tipo_pend = 0 condition as ConfigureEndereco, so both address maps
            // carry it.
            hcmParaUau.AddAnd(endereco, "Tipo_pend", "=", "0");
        }

        #endregion

        #region PENDENCIA FINANCEIRA

        /// <summary>
        /// Configura pendência financeira
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigurePendenciaFinanceira(this DeHcmParaUau hcmParaUau)
        {
            // Almost every PendenciaFinanceiraHCM column comes from a PendenciaFinanceiraHcm
            // property. The exceptions are Num_pfh, NumIefh_pfh and Empresa_pfh, plus the audit
            // and status columns at the end, which take literals equal to their names.
            var hcmCampos = new PendenciaFinanceiraHcm(true);
            string table = "PendenciaFinanceiraHCM";

            // Num_pfh is flagged isAutoIncrement. It is kept in the map but excluded from the
            // integration values, and so is never set from the HCM record.
            hcmParaUau.Map(table, "Num_pfh", "Num_pfh", isAutoIncrement: true);
            hcmParaUau.Map(table, "NumIefh_pfh", "NumIefh_pfh");
            // EmpresaHCM_pfh and FilialHCM_pfh hold the HCM company and branch, while Empresa_pfh
            // is a separate column fed by a literal.
            hcmParaUau.Map(table, "EmpresaHCM_pfh", hcmCampos.NumeroEmpresa);
            hcmParaUau.Map(table, "FilialHCM_pfh", hcmCampos.CodigoFilial);
            hcmParaUau.Map(table, "Empresa_pfh", "Empresa_pfh");
            // DhiPen_pfh has no tipoValor tag, unlike VncTit_pfh and the other dates in this
            // table, so it is passed without date formatting. The rateio table does the same.
            hcmParaUau.Map(table, "DhiPen_pfh", hcmCampos.DataInclusaoPendencia);
            hcmParaUau.Map(table, "TipTit_pfh", hcmCampos.TipoTitulo);
            hcmParaUau.Map(table, "CodFor_pfh", hcmCampos.CodigoFornecedor);
            hcmParaUau.Map(table, "TipTis_pfh", hcmCampos.TipoTituloErp);
            hcmParaUau.Map(table, "CodCif_pfh", hcmCampos.CodigoIntegracaoFinanceira);
            hcmParaUau.Map(table, "CodTrs_pfh", hcmCampos.CodigoTransacao);
            hcmParaUau.Map(table, "SerNfi_pfh", hcmCampos.SerieNotaFiscalErp);
            hcmParaUau.Map(table, "VncTit_pfh", hcmCampos.VencimentoTitulo, tipoValor: "DATE");
            // ValTit_pfh carries no tipoValor tag. Here the tag appears only on date columns, with
            // DATE for business dates and DATETIME for DtCad_pfh.
            hcmParaUau.Map(table, "ValTit_pfh", hcmCampos.ValorTitulo);
            hcmParaUau.Map(table, "TipCol_pfh", hcmCampos.TipoColaborador);
            hcmParaUau.Map(table, "NumCad_pfh", hcmCampos.CadastroColaboradorTerceiro);
            hcmParaUau.Map(table, "CodCal_pfh", hcmCampos.CodigoCalculo);
            hcmParaUau.Map(table, "TipCal_pfh", hcmCampos.TipoCalculo);
            hcmParaUau.Map(table, "IniPer_pfh", hcmCampos.DataInicioPeriodo, tipoValor: "DATE");
            hcmParaUau.Map(table, "IniFer_pfh", hcmCampos.DataInicioFerias, tipoValor: "DATE");
            hcmParaUau.Map(table, "DatDem_pfh", hcmCampos.DataDemissao, tipoValor: "DATE");
            hcmParaUau.Map(table, "CodDep_pfh", hcmCampos.CodigoDependente);
            hcmParaUau.Map(table, "CodSin_pfh", hcmCampos.CodigoSindicato);
            hcmParaUau.Map(table, "RatGps_pfh", hcmCampos.CodigoRateio);
            hcmParaUau.Map(table, "ObsTit_pfh", hcmCampos.ObservacaoTitulo);
            hcmParaUau.Map(table, "StsOpr_pfh", hcmCampos.Operacao);
            hcmParaUau.Map(table, "TipAgr_pfh", hcmCampos.TipoAgrupamento);
            hcmParaUau.Map(table, "CodRed_pfh", hcmCampos.CodigoContaContabilReduzida);
            hcmParaUau.Map(table, "CtaFin_pfh", hcmCampos.ContaFinanceira);
            hcmParaUau.Map(table, "CodNtg_pfh", hcmCampos.NaturezaGasto);
            hcmParaUau.Map(table, "CodCcu_pfh", hcmCampos.CodigoCentroCusto);
            hcmParaUau.Map(table, "CodRat_pfh", hcmCampos.CodigoRateioCentroCusto);
            hcmParaUau.Map(table, "OriGps_pfh", hcmCampos.CodigoOrigem);
            hcmParaUau.Map(table, "CodOem_pfh", hcmCampos.CodigoOutraEmpresa);
            hcmParaUau.Map(table, "DatEnt_pfh", hcmCampos.DataEntradaTitulo, tipoValor: "DATE");
            hcmParaUau.Map(table, "DatEmi_pfh", hcmCampos.DataEmissaoTitulo, tipoValor: "DATE");
            hcmParaUau.Map(table, "ModPag_pfh", hcmCampos.AgruparModoPagamentoSalario);
            hcmParaUau.Map(table, "FilSap_pfh", hcmCampos.FilialErp);
            hcmParaUau.Map(table, "GruCon_pfh", hcmCampos.CodigoGrupoContasReceberPagar);
            hcmParaUau.Map(table, "CodRec_pfh", hcmCampos.CodigoRecolhimentoDARF);
            hcmParaUau.Map(table, "TitTer_pfh", hcmCampos.NumeroRPCI);
            hcmParaUau.Map(table, "CodUsu_pfh", hcmCampos.Usuario);
            // The bank and branch columns read CodigoBanco and CodigoAgencia from the pending-item
            // info, which are separate properties from those read by the PesBanco mappings.
            hcmParaUau.Map(table, "CodBan_pfh", hcmCampos.CodigoBanco);
            hcmParaUau.Map(table, "CodAge_pfh", hcmCampos.CodigoAgencia);
            hcmParaUau.Map(table, "NumTit_pfh", hcmCampos.NumeroTitulo);
            hcmParaUau.Map(table, "IdProc_pfh", hcmCampos.IDProcesso);
            hcmParaUau.Map(table, "TipOpe_pfh", hcmCampos.TipoOperacao);
            hcmParaUau.Map(table, "UsrCad_pfh", "UsrCad_pfh");
            hcmParaUau.Map(table, "DtCad_pfh", "DtCad_pfh", tipoValor: "DATETIME");
            hcmParaUau.Map(table, "Status_pfh", "Status_pfh");
            // StatusTituloHCM_pfh is mapped for the parent table only. The rateio mapping has no
            // matching column.
            hcmParaUau.Map(table, "StatusTituloHCM_pfh", "StatusTituloHCM_pfh");
        }

        /// <summary>
        /// Configura pendência financeira rateio
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigurePendenciaFinanceiraRateio(this DeHcmParaUau hcmParaUau)
        {
            // The rateio mapping reads a PendenciaFinanceiraHcmRateio, and most columns mirror the
            // parent's with a _pfhr suffix. It leaves out EmpresaHCM, FilialHCM, Empresa, TipCal,
            // ObsTit, GruCon, CodRec, TitTer, CodBan, CodAge, IdProc and TipOpe, and adds project,
            // project phase, CIF type and split value.
            var hcmCampos = new PendenciaFinanceiraHcmRateio(true);
            string table = "PendenciaFinanceiraHCMRateio";

            // Num_pfhr is not flagged isAutoIncrement, unlike Num_pfh. NumPfh_pfhr links each cost
            // split to its parent PendenciaFinanceiraHCM row, so the parent number must be known
            // before the splits are written.
            hcmParaUau.Map(table, "Num_pfhr", "Num_pfhr");
            hcmParaUau.Map(table, "NumPfh_pfhr", "NumPfh_pfhr");
            hcmParaUau.Map(table, "DhiPen_pfhr", hcmCampos.DataInclusaoPendencia);
            hcmParaUau.Map(table, "TipTit_pfhr", hcmCampos.TipoTitulo);
            hcmParaUau.Map(table, "CodFor_pfhr", hcmCampos.CodigoFornecedor);
            hcmParaUau.Map(table, "TipTis_pfhr", hcmCampos.TipoTituloErp);
            hcmParaUau.Map(table, "CodCif_pfhr", hcmCampos.CodigoIntegracaoFinanceira);
            hcmParaUau.Map(table, "CodTrs_pfhr", hcmCampos.CodigoTransacao);
            hcmParaUau.Map(table, "SerNfi_pfhr", hcmCampos.SerieNotaFiscalErp);
            hcmParaUau.Map(table, "VncTit_pfhr", hcmCampos.VencimentoTitulo, tipoValor: "DATE");
            hcmParaUau.Map(table, "TipCol_pfhr", hcmCampos.TipoColaborador);
            hcmParaUau.Map(table, "NumCad_pfhr", hcmCampos.CadastroColaboradorTerceiro);
            hcmParaUau.Map(table, "CodCal_pfhr", hcmCampos.CodigoCalculo);
            hcmParaUau.Map(table, "IniPer_pfhr", hcmCampos.DataInicioPeriodo, tipoValor: "DATE");
            hcmParaUau.Map(table, "IniFer_pfhr", hcmCampos.DataInicioFerias, tipoValor: "DATE");
            hcmParaUau.Map(table, "DatDem_pfhr", hcmCampos.DataDemissao, tipoValor: "DATE");
            hcmParaUau.Map(table, "CodDep_pfhr", hcmCampos.CodigoDependente);
            hcmParaUau.Map(table, "CodSin_pfhr", hcmCampos.CodigoSindicato);
            hcmParaUau.Map(table, "RatGps_pfhr", hcmCampos.CodigoRateio);
            hcmParaUau.Map(table, "StsOpr_pfhr", hcmCampos.Operacao);
            hcmParaUau.Map(table, "TipAgr_pfhr", hcmCampos.TipoAgrupamento);
            hcmParaUau.Map(table, "CodRed_pfhr", hcmCampos.CodigoContaContabilReduzida);
            hcmParaUau.Map(table, "CtaFin_pfhr", hcmCampos.ContaFinanceira);
            hcmParaUau.Map(table, "CodNtg_pfhr", hcmCampos.NaturezaGasto);
            hcmParaUau.Map(table, "CodCcu_pfhr", hcmCampos.CodigoCentroCusto);
            hcmParaUau.Map(table, "CodRat_pfhr", hcmCampos.CodigoRateioCentroCusto);
            // CodPrj_pfhr and CodFas_pfhr, the project and project-phase codes, appear only in the
            // rateio mapping.
            hcmParaUau.Map(table, "CodPrj_pfhr", hcmCampos.CodigoProjeto);
            hcmParaUau.Map(table, "CodFas_pfhr", hcmCampos.CodigoFaseProjeto);
            hcmParaUau.Map(table, "OriGps_pfhr", hcmCampos.CodigoOrigem);
            // The split maps ValRat_pfhr from ValorRateadoTitulo and has no ValTit_pfhr mapping.
            hcmParaUau.Map(table, "ValRat_pfhr", hcmCampos.ValorRateadoTitulo);
            hcmParaUau.Map(table, "CodOem_pfhr", hcmCampos.CodigoOutraEmpresa);
            // TipCif_pfhr reads TipoCifInss and has no counterpart in the parent mapping.
            hcmParaUau.Map(table, "TipCif_pfhr", hcmCampos.TipoCifInss);
            hcmParaUau.Map(table, "DatEnt_pfhr", hcmCampos.DataEntradaTitulo, tipoValor: "DATE");
            hcmParaUau.Map(table, "DatEmi_pfhr", hcmCampos.DataEmissaoTitulo, tipoValor: "DATE");
            hcmParaUau.Map(table, "ModPag_pfhr", hcmCampos.AgruparModoPagamentoSalario);
            hcmParaUau.Map(table, "FilSap_pfhr", hcmCampos.FilialErp);
            hcmParaUau.Map(table, "CodUsu_pfhr", hcmCampos.Usuario);
            hcmParaUau.Map(table, "NumTit_pfhr", hcmCampos.NumeroTitulo);
            hcmParaUau.Map(table, "UsrCad_pfhr", "UsrCad_pfhr");
            hcmParaUau.Map(table, "DtCad_pfhr", "DtCad_pfhr", tipoValor: "DATETIME");
            hcmParaUau.Map(table, "Status_pfhr", "Status_pfhr");
        }

        /// <summary>
        /// Converte de string para DateTime
        /// </summary>
        /// <param name="dataHora"></param>
        /// <returns></returns>
        public static DateTime ObtenhaDateTimeDaString(this string dataHora)
        {
            // The text is split on slash, hyphen, space, colon and dot. The count of parts then
            // picks the overload, and parts are always read day first: index 0 is day, 1 is month
            // and 2 is year.
            var arr = dataHora.Split(new char[] { '/', '-', ' ', ':', '.' });
            // Three parts, as in dd/MM/yyyy or dd-MM-yyyy, give a date at midnight. A year-first
            // text such as yyyy-MM-dd passes its day as the year and its year as the day, so
            // DateTime throws ArgumentOutOfRangeException for any year above 31.
            if (arr.Length == 3)
                return new DateTime(int.Parse(arr[2]), int.Parse(arr[1]), int.Parse(arr[0]));
            // Six parts, as in dd/MM/yyyy HH:mm:ss, add hour, minute and second from indexes 3 to
            // 5.
            if (arr.Length == 6)
                return new DateTime(int.Parse(arr[2]), int.Parse(arr[1]), int.Parse(arr[0]), int.Parse(arr[3]), int.Parse(arr[4]), int.Parse(arr[5]));

            // Every other count falls through to the seven-argument overload, whose seventh part
            // is milliseconds. An empty string splits into one part and any count of 4, 5 or fewer
            // throws IndexOutOfRangeException, while parts past the seventh are ignored. A
            // non-numeric part throws FormatException from int.Parse, and a milliseconds part
            // above 999, such as a seven-digit fraction, throws ArgumentOutOfRangeException.
            return new DateTime(int.Parse(arr[2]), int.Parse(arr[1]), int.Parse(arr[0]), int.Parse(arr[3]), int.Parse(arr[4]), int.Parse(arr[5]), int.Parse(arr[6]));
        }
        #endregion

        #region RPC

        /// <summary>
        /// Configura RPC
        /// </summary>
        /// <param name="hcmParaUau"></param>
        public static void ConfigureLancFiscal(this DeHcmParaUau hcmParaUau)
        {

            // Every LancFiscal column takes its source from a LancFiscalConfig property. None
            // takes a literal, unlike the person and pending-item tables.
            var config = new LancFiscalConfig(true);
            string lancFiscal = "LancFiscal";

            // Num_lf is flagged isAutoIncrement, like Num_pfh, so the HCM side never supplies it.
            // IDLanc_lf is a separate column mapped from config.IDLancamento. Keep it distinct
            // from config.IdLancamento, which differs only in case.
            hcmParaUau.Map(lancFiscal, "Num_lf", config.IdLancamento, isAutoIncrement: true);
            hcmParaUau.Map(lancFiscal, "Empresa_lf", config.Empresa);
            // Data_lf and MesFisc_lf carry the DATE tag and DataCad_lf carries DATETIME. Ano_lf,
            // though a year, has no tag.
            hcmParaUau.Map(lancFiscal, "Data_lf", config.Data, tipoValor: "DATE");
            hcmParaUau.Map(lancFiscal, "Valor_lf", config.Valor);
            hcmParaUau.Map(lancFiscal, "Usr_lf", config.Usuario);
            hcmParaUau.Map(lancFiscal, "Conta_lf", config.Conta);
            hcmParaUau.Map(lancFiscal, "Acao_lf", config.Acao);
            hcmParaUau.Map(lancFiscal, "Obs_lf", config.Observacao);
            hcmParaUau.Map(lancFiscal, "Doc_lf", config.Documento);
            hcmParaUau.Map(lancFiscal, "Tipo_lf", config.Tipo);
            hcmParaUau.Map(lancFiscal, "Obra_lf", config.Obra);
            hcmParaUau.Map(lancFiscal, "MesFisc_lf", config.MesFiscal, tipoValor: "DATE");
            hcmParaUau.Map(lancFiscal, "NumCheque_lf", config.NumeroCheque);
            hcmParaUau.Map(lancFiscal, "TipoProc_lf", config.TipoProcesso);
            hcmParaUau.Map(lancFiscal, "CategMovFin_Lf", config.CategoriaMovimentoFinanceiro);
            // NumSeq_lf and NumMsc_lf are plain mapped columns with no isAutoIncrement flag, so
            // only Num_lf is excluded here.
            hcmParaUau.Map(lancFiscal, "NumSeq_lf", config.NumeroSequencial);
            hcmParaUau.Map(lancFiscal, "IDLanc_lf", config.IDLancamento);
            hcmParaUau.Map(lancFiscal, "ContaCPartida_lf", config.ContaContabilPartida);
            hcmParaUau.Map(lancFiscal, "Ano_lf", config.Ano);
            hcmParaUau.Map(lancFiscal, "Historico_lf", config.Historico);
            hcmParaUau.Map(lancFiscal, "NumMsc_lf", config.NumeroMsc);
            hcmParaUau.Map(lancFiscal, "EmpresaInvestida_lf", config.EmpresaInvestida);
            hcmParaUau.Map(lancFiscal, "DataCad_lf", config.DataCadastro, tipoValor: "DATETIME");
        }

        #endregion
    }
}
